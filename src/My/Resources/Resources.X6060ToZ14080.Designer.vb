Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x6060() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x6060", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x6070() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x6070", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x6080() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x6080", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x6090() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x6090", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x6100() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x6100", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x6110() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x6110", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x6120() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x6120", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x6130() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x6130", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x6140() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x6140", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x6150() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x6150", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x7010() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x7010", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x7020() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x7020", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x7030() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x7030", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x7040() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x7040", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x7050() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x7050", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x7060() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x7060", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x7070() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x7070", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8010() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8010", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8020() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8020", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8030() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8030", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8040() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8040", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8050() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8050", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8060() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8060", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8070() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8070", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8080() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8080", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8090() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8090", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8100() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8100", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8110() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8110", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8120() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8120", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8130() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8130", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8140() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8140", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8150() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8150", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8160() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8160", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8170() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8170", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8180() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8180", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8190() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8190", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8200() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8200", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x8210() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x8210", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9010() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9010", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9020() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9020", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9030() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9030", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9040() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9040", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9050() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9050", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9060() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9060", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9070() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9070", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9080() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9080", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9090() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9090", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9100() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9100", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9110() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9110", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9120() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9120", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9130() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9130", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9140() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9140", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9150() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9150", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9160() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9160", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9170() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9170", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9180() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9180", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9190() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9190", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9200() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9200", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9210() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9210", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9220() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9220", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9230() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9230", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9240() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9240", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9250() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9250", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9260() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9260", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9270() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9270", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9280() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9280", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9290() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9290", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9300() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9300", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9310() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9310", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Icon similar to (Icon).
        '''</summary>
        Friend ReadOnly Property x9320() As System.Drawing.Icon
            Get
                Dim obj As Object = ResourceManager.GetObject("x9320", resourceCulture)
                Return CType(obj,System.Drawing.Icon)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z10010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z10010", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z10050() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z10050", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z10070() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z10070", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z10080() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z10080", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z10090() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z10090", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z1010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z1010", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z1060() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z1060", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z1070() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z1070", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z1080() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z1080", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z1090() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z1090", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z11010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z11010", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z11040() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z11040", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z11120() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z11120", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z11180() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z11180", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z11190() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z11190", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z1120() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z1120", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z11200() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z11200", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z12010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z12010", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z12040() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z12040", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z12050() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z12050", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z12060() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z12060", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z12070() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z12070", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z12080() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z12080", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z13010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z13010", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z13040() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z13040", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z13050() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z13050", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z13060() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z13060", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z13070() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z13070", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z13080() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z13080", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z14010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z14010", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z14040() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z14040", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z14060() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z14060", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z14070() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z14070", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z14080() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z14080", resourceCulture)
                Return CType(obj,System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
