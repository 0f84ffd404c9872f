''' <summary>A screen tells its host to reload, and why.</summary>
Public Delegate Sub RefreshNeededEventHandler(motivo As modEntities.ClsEnumerados.MotivoRefresh)
