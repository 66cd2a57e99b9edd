Option Strict On
Option Explicit On


Namespace My.Resources

    Partial Friend Module Resources

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z15010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z15010", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z15020() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z15020", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z15030() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z15030", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z15040() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z15040", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z15050() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z15050", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z15060() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z15060", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z15070() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z15070", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z15080() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z15080", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z15090() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z15090", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z15100() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z15100", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z16010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z16010", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z16060() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z16060", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z16080() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z16080", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z16090() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z16090", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z16100() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z16100", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z17080() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z17080", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z17090() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z17090", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z17100() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z17100", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z17110() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z17110", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z17120() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z17120", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z17130() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z17130", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z17160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z17160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z17240() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z17240", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z17250() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z17250", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z17260() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z17260", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z18010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z18010", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z19010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z19010", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z19020() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z19020", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z19030() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z19030", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z19040() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z19040", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20010", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20040() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20040", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20060() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20060", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20070() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20070", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20080() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20080", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20090() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20090", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z2010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z2010", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20100() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20100", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20110() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20110", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20120() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20120", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20210() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20210", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20220() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20220", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20230() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20230", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20240() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20240", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20250() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20250", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20260() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20260", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20270() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20270", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20280() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20280", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20290() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20290", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20300() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20300", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20310() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20310", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20340() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20340", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20350() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20350", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20360() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20360", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20370() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20370", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20380() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20380", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20410() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20410", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20440() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20440", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20460() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20460", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z20465() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z20465", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z21010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z21010", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z21040() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z21040", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z21050() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z21050", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z21060() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z21060", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z2110() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z2110", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z2160() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z2160", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z2180() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z2180", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z2200() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z2200", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z22010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z22010", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z23010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z23010", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z23020() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z23020", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z23030() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z23030", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z23040() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z23040", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z24010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z24010", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z25010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z25010", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z2510() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z2510", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z26010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z26010", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z27010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z27010", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z27110() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z27110", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z27120() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z27120", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z28010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z28010", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z28020() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z28020", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z28030() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z28030", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z28040() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z28040", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z28050() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z28050", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z28060() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z28060", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z29010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z29010", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z29020() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z29020", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z29030() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z29030", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z29040() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z29040", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z29050() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z29050", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z29060() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z29060", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z29070() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z29070", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z3010() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z3010", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z3020() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z3020", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z3030() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z3030", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z3040() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z3040", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z3050() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z3050", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z3060() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z3060", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z3070() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z3070", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property

        '''<summary>
        '''  Looks up a localized resource of type System.Drawing.Bitmap.
        '''</summary>
        Friend ReadOnly Property z3080() As System.Drawing.Bitmap
            Get
                Dim obj As Object = ResourceManager.GetObject("z3080", resourceCulture)
                Return CType(obj, System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
