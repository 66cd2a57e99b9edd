Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x2210() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x2210", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x2220() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x2220", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x2230() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x2230", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x23010() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x23010", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x23020() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x23020", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x23030() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x23030", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x24010() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x24010", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x24020() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x24020", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x24030() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x24030", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x24040() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x24040", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x24050() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x24050", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x24060() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x24060", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x25010() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x25010", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x25020() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x25020", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x25030() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x25030", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x25040() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x25040", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x25050() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x25050", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x25060() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x25060", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x25070() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x25070", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x25080() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x25080", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x25090() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x25090", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x2510() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x2510", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x25100() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x25100", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x26010() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x26010", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x27010() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x27010", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x27020() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x27020", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x27030() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x27030", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x27040() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x27040", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x27050() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x27050", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x27060() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x27060", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x27070() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x27070", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x27080() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x27080", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x27090() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x27090", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x27100() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x27100", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x28010() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x28010", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3010() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3010", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3020() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3020", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3030() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3030", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3040() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3040", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3050() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3050", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3060() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3060", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3070() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3070", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3080() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3080", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3090() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3090", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3100() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3100", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3110() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3110", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3120() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3120", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3130() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3130", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3140() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3140", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3150() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3150", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3160() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3160", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3170() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3170", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3180() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3180", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3190() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3190", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3200() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3200", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3210() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3210", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3220() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3220", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3230() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3230", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3240() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3240", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3250() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3250", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3260() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3260", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3270() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3270", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3280() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3280", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3290() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3290", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3300() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3300", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3310() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3310", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3320() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3320", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3330() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3330", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3340() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3340", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3350() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3350", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x3360() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x3360", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4010() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4010", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4020() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4020", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4030() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4030", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4040() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4040", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4050() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4050", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4060() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4060", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4070() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4070", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4080() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4080", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4090() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4090", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4100() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4100", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4110() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4110", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4120() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4120", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4130() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4130", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4140() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4140", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4150() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4150", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4160() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4160", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4170() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4170", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4180() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4180", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4190() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4190", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4200() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4200", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x4210() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x4210", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x5010() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x5010", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x5020() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x5020", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x5030() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x5030", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x5040() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x5040", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x5050() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x5050", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x5060() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x5060", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x5070() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x5070", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x5080() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x5080", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x5090() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x5090", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x6010() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x6010", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x6020() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x6020", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x6030() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x6030", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x6040() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x6040", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        Friend ReadOnly Property x6050() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x6050", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property
    End Module
End Namespace
