''' <summary>The group a point of sale issues vouchers for (pto_vta.pto_vta_grupo_id).</summary>
Public Enum pto_vta_grupo
    Venta = 1
    Cobranza = 2
End Enum
