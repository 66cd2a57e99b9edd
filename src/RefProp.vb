''' <summary>
''' Wraps the REFPROP fluid-property DLL for the solver. It scans the fluid directory into a
''' dictionary keyed by an IR number parsed from each file's hash line, loads pure fluids or
''' mixtures into the DLL, and answers property queries in the solver's English units. CacheFromDisk
''' must run before anything else; most entry points call it lazily, and it also fills
''' DynamicPropertyEnum with the DLL's property indexes. FluidCollection is the shared ordered list
''' of fluid IRs: its order sets the component order handed to SETUPdll and the slot each fraction
''' takes in every composition array built here. Property functions take a composition array zm,
''' convert inputs to REFPROP units, call the DLL on whatever fluids were last set up, and pass raw
''' results through ConvertRefPropToSolverUnits.
''' </summary>
Module RefProp

    ''' <summary>
    ''' Pairs a REFPROP property code such as "CP" with the integer index GETENUMdll returns for it.
    ''' The string feeds the string-based REFPROPdll calls, while the index drives ALLPROPS0dll and
    ''' the Select Case in ConvertRefPropToSolverUnits.
    ''' </summary>
    Friend Structure PropStringIndexPair

        Dim PropertyString As String
        Dim PropertyIndex As Integer

    End Structure

    ''' <summary>
    ''' One catalogue entry per fluid file found by CacheFromDisk; every text field is read from
    ''' that file's header lines, and "-" (or "0" for HashNum) is stored when the matching line is
    ''' absent.
    ''' </summary>
    Friend Structure RefPropFluidData

        ''' <summary>
        ''' Text before the "!" on the "!short name" line, except that "Water" is stored as "Steam";
        ''' GetUpdatedFluidIR_ByName and IsRefPropFluid compare against this value.
        ''' </summary>
        Dim ShortName As String
        Dim FullName As String
        ''' <summary>
        ''' Text before the "!" on the "!chemical formula" line.
        ''' </summary>
        Dim FluidStructure As String
        ''' <summary>
        ''' Text inside the braces after "!" on the chemical formula line, or "-" when the braces
        ''' are missing or at the start of that text.
        ''' </summary>
        Dim ChemicalFormula As String
        Dim Synonym As String
        ''' <summary>
        ''' Full path of the file, whereas FluidFileName keeps only the part after the last
        ''' backslash.
        ''' </summary>
        Dim FluidPath As String
        ''' <summary>
        ''' Bare file name; this is the name SETUPdll receives, alone for a pure fluid or joined
        ''' with "|" for a mixture.
        ''' </summary>
        Dim FluidFileName As String
        Dim HashNum As String
        ''' <summary>
        ''' HashNum read as hexadecimal, or 1 for an air file whose hash is not hexadecimal; this is
        ''' the dictionary key.
        ''' </summary>
        Dim RefPropFluidIR As Long

    End Structure

    ''' <summary>
    ''' Holds one PropStringIndexPair per property the solver requests. InitializePropertyEnum fills
    ''' both halves; since the members are structures, each starts with a Nothing string and index 0
    ''' until then, so the indexes mean nothing before that call.
    ''' </summary>
    Friend Class DynamicPropertyClass

        Friend Temperature As PropStringIndexPair
        Friend Pressure As PropStringIndexPair = New PropStringIndexPair
        Friend Density As PropStringIndexPair
        Friend SpecificVolume As PropStringIndexPair
        Friend InternalEnergy As PropStringIndexPair
        Friend Enthalpy As PropStringIndexPair
        Friend Entropy As PropStringIndexPair
        Friend Quality As PropStringIndexPair
        Friend Quality_Mol As PropStringIndexPair
        Friend Quality_Mass As PropStringIndexPair
        Friend Cv As PropStringIndexPair
        Friend Cp As PropStringIndexPair
        Friend Gamma As PropStringIndexPair
        Friend SonicVelocity As PropStringIndexPair
        Friend BulkModulus As PropStringIndexPair
        Friend Viscosity As PropStringIndexPair
        Friend ThermalConductivity As PropStringIndexPair
        Friend SaturatedVaporPressure As PropStringIndexPair
        Friend BETA As PropStringIndexPair
        Friend Z As PropStringIndexPair
        Friend R As PropStringIndexPair
        Friend SaturationTemperature As PropStringIndexPair

    End Class

#Region "RefProp Imports"

    ''' <summary>
    ''' Every argument in these declarations is ByRef, arrays are passed by handing over their first
    ''' element, and each character argument is matched by a trailing length argument. That is why
    ''' strings passed in this module are padded to exactly the 255 or 10000 characters given as
    ''' lengths.
    ''' </summary>
    Friend Declare Sub SETUPdll Lib "REFPROP.DLL" (ByRef i As Long, ByRef hfld As String, ByRef hfmix As String, ByRef hrf As String, ByRef ierr As Long, ByRef herr As String, ByRef ln1 As Long, ByRef ln2 As Long, ByRef ln3 As Long, ByRef ln4 As Long)
    Friend Declare Sub SETMIXdll Lib "REFPROP.DLL" (ByRef hmxnme As String, ByRef hfmix As String, ByRef hrf As String, ByRef ncc As Long, ByRef hfile As String, ByRef x As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln1 As Long, ByRef ln2 As Long, ByRef ln3 As Long, ByRef ln4 As Long, ByRef ln5 As Long)
    ''' <summary>
    ''' Called before every SETUPdll in this module with the padded fluid directory and a length of
    ''' 255.
    ''' </summary>
    Friend Declare Sub SETPATHdll Lib "REFPROP.DLL" (ByRef htype As String, ByRef ln As Long)
    Friend Declare Sub SETMODdll Lib "REFPROP.DLL" (ByRef i As Long, ByRef htype As String, ByRef hmix As String, ByRef hcomp As String, ByRef ierr As Long, ByRef herr As String, ByRef ln1 As Long, ByRef ln2 As Long, ByRef ln3 As Long, ByRef ln4 As Long)
    Friend Declare Sub SETREFdll Lib "REFPROP.DLL" (ByRef hrf As String, ByRef ixflag As Long, ByRef x0 As Double, ByRef h0 As Double, ByRef s0 As Double, ByRef t0 As Double, ByRef p0 As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln1 As Long, ByRef ln2 As Long)
    Friend Declare Sub GERG04dll Lib "REFPROP.DLL" (ByRef nc As Long, ByRef iflag As Long, ByRef ierr As Long, ByRef herr As String, ByRef ln1 As Long)
    Friend Declare Sub TPFLSHdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef p As Double, ByRef x As Double, ByRef d As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef q As Double, ByRef ee As Double, ByRef h As Double, ByRef s As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    ''' <summary>
    ''' GetProperty_FromPT and GetExtrapolatedProperty_FromPT pass the phase-derived Itype (1, 2 or
    ''' 0) as j and 0 as i, and read the molar density from d.
    ''' </summary>
    Friend Declare Sub TPRHOdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef p As Double, ByRef x As Double, ByRef j As Long, ByRef i As Long, ByRef d As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub THERMdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef d As Double, ByRef x As Double, ByRef p As Double, ByRef ee As Double, ByRef h As Double, ByRef s As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef hjt As Double)
    Friend Declare Sub THERM2dll Lib "REFPROP.DLL" (ByRef t As Double, ByRef d As Double, ByRef x As Double, ByRef p As Double, ByRef ee As Double, ByRef h As Double, ByRef s As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef z As Double, ByRef hjt As Double, ByRef aH As Double, ByRef g As Double, ByRef kappa As Double, ByRef beta As Double, ByRef dPdD As Double, ByRef d2PdD2 As Double, ByRef dPdT As Double, ByRef dDdT As Double, ByRef dDdP As Double, ByRef d2PT2 As Double, ByRef d2PdTD As Double, ByRef spare3 As Double, ByRef spare4 As Double)
    Friend Declare Sub THERM3dll Lib "REFPROP.DLL" (ByRef t As Double, ByRef d As Double, ByRef x As Double, ByRef kappa As Double, ByRef beta As Double, ByRef isenk As Double, ByRef kt As Double, ByRef betas As Double, ByRef bs As Double, ByRef kkt As Double, ByRef thrott As Double, ByRef pi As Double, ByRef spht As Double)
    Friend Declare Sub THERM0dll Lib "REFPROP.DLL" (ByRef t As Double, ByRef d As Double, ByRef x As Double, ByRef p As Double, ByRef ee As Double, ByRef h As Double, ByRef s As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef a As Double, ByRef g As Double)
    Friend Declare Sub ENTROdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef d As Double, ByRef x As Double, ByRef s As Double)
    Friend Declare Sub ENTHALdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef d As Double, ByRef x As Double, ByRef h As Double)
    Friend Declare Sub CVCPdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef d As Double, ByRef x As Double, ByRef Cv As Double, ByRef Cp As Double)
    Friend Declare Sub PRESSdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef d As Double, ByRef x As Double, ByRef p As Double)
    Friend Declare Sub AGdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef d As Double, ByRef x As Double, ByRef a As Double, ByRef g As Double)
    Friend Declare Sub DPDDdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef rho As Double, ByRef x As Double, ByRef dPdD As Double)
    Friend Declare Sub DPDD2dll Lib "REFPROP.DLL" (ByRef t As Double, ByRef rho As Double, ByRef x As Double, ByRef d2PdD2 As Double)
    Friend Declare Sub DPDTdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef rho As Double, ByRef x As Double, ByRef dPdT As Double)
    Friend Declare Sub DDDPdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef rho As Double, ByRef x As Double, ByRef dDdP As Double)
    Friend Declare Sub DDDTdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef rho As Double, ByRef x As Double, ByRef dDdT As Double)
    Friend Declare Sub DHD1dll Lib "REFPROP.DLL" (ByRef t As Double, ByRef rho As Double, ByRef x As Double, ByRef dHdT_D As Double, ByRef dHdT_P As Double, ByRef dHdD_T As Double, ByRef dHdD_P As Double, ByRef dHdP_T As Double, ByRef dHdP_D As Double)
    Friend Declare Sub SATTdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef x As Double, ByRef i As Long, ByRef p As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub SATPdll Lib "REFPROP.DLL" (ByRef p As Double, ByRef x As Double, ByRef i As Long, ByRef t As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub SATDdll Lib "REFPROP.DLL" (ByRef d As Double, ByRef x As Double, ByRef kph As Long, ByRef kr As Long, ByRef t As Double, ByRef p As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub SATHdll Lib "REFPROP.DLL" (ByRef h As Double, ByRef x As Double, ByRef kph As Long, ByRef nroot As Long, ByRef k1 As Long, ByRef t1 As Double, ByRef p1 As Double, ByRef D1 As Double, ByRef k2 As Long, ByRef t2 As Double, ByRef p2 As Double, ByRef d2 As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub SATEdll Lib "REFPROP.DLL" (ByRef ee As Double, ByRef x As Double, ByRef kph As Long, ByRef nroot As Long, ByRef k1 As Long, ByRef t1 As Double, ByRef p1 As Double, ByRef D1 As Double, ByRef k2 As Long, ByRef t2 As Double, ByRef p2 As Double, ByRef d2 As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub SATSdll Lib "REFPROP.DLL" (ByRef s As Double, ByRef x As Double, ByRef kph As Long, ByRef nroot As Long, ByRef k1 As Long, ByRef t1 As Double, ByRef p1 As Double, ByRef D1 As Double, ByRef k2 As Long, ByRef t2 As Double, ByRef p2 As Double, ByRef d2 As Double, ByRef k3 As Long, ByRef t3 As Double, ByRef p3 As Double, ByRef d3 As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub CV2PKdll Lib "REFPROP.DLL" (ByRef icomp As Long, ByRef t As Double, ByRef rho As Double, ByRef cv2p As Double, ByRef csat As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub CSATKdll Lib "REFPROP.DLL" (ByRef icomp As Long, ByRef t As Double, ByRef kph As Long, ByRef p As Double, ByRef rho As Double, ByRef csat As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    ''' <summary>
    ''' SatVapPressure passes the phase flag as kph and reads the pressure from p, discarding the
    ''' other outputs.
    ''' </summary>
    Friend Declare Sub DPTSATKdll Lib "REFPROP.DLL" (ByRef icomp As Long, ByRef t As Double, ByRef kph As Long, ByRef p As Double, ByRef rho As Double, ByRef csat As Double, ByRef dpdtsat As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub TDFLSHdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef d As Double, ByRef x As Double, ByRef p As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef q As Double, ByRef ee As Double, ByRef h As Double, ByRef s As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub PDFLSHdll Lib "REFPROP.DLL" (ByRef p As Double, ByRef d As Double, ByRef x As Double, ByRef t As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef q As Double, ByRef ee As Double, ByRef h As Double, ByRef s As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub PHFLSHdll Lib "REFPROP.DLL" (ByRef p As Double, ByRef h As Double, ByRef x As Double, ByRef t As Double, ByRef d As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef q As Double, ByRef ee As Double, ByRef s As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub PSFLSHdll Lib "REFPROP.DLL" (ByRef p As Double, ByRef s As Double, ByRef x As Double, ByRef t As Double, ByRef d As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef q As Double, ByRef ee As Double, ByRef h As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub PEFLSHdll Lib "REFPROP.DLL" (ByRef p As Double, ByRef ee As Double, ByRef x As Double, ByRef t As Double, ByRef d As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef q As Double, ByRef h As Double, ByRef s As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub THFLSHdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef h As Double, ByRef x As Double, ByRef i As Long, ByRef p As Double, ByRef d As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef q As Double, ByRef ee As Double, ByRef s As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub TSFLSHdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef s As Double, ByRef x As Double, ByRef i As Long, ByRef p As Double, ByRef d As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef q As Double, ByRef ee As Double, ByRef h As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub TEFLSHdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef ee As Double, ByRef x As Double, ByRef i As Long, ByRef p As Double, ByRef d As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef q As Double, ByRef h As Double, ByRef s As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub DHFLSHdll Lib "REFPROP.DLL" (ByRef d As Double, ByRef h As Double, ByRef x As Double, ByRef t As Double, ByRef p As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef q As Double, ByRef ee As Double, ByRef s As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub DSFLSHdll Lib "REFPROP.DLL" (ByRef d As Double, ByRef s As Double, ByRef x As Double, ByRef t As Double, ByRef p As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef q As Double, ByRef ee As Double, ByRef h As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub DEFLSHdll Lib "REFPROP.DLL" (ByRef d As Double, ByRef ee As Double, ByRef x As Double, ByRef t As Double, ByRef p As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef q As Double, ByRef h As Double, ByRef s As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub HSFLSHdll Lib "REFPROP.DLL" (ByRef h As Double, ByRef s As Double, ByRef z As Double, ByRef t As Double, ByRef p As Double, ByRef d As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef q As Double, ByRef ee As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub ESFLSHdll Lib "REFPROP.DLL" (ByRef ee As Double, ByRef s As Double, ByRef z As Double, ByRef t As Double, ByRef p As Double, ByRef d As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef q As Double, ByRef h As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub FPVdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef d As Double, ByRef p As Double, ByRef x As Double, ByRef f As Double)
    Friend Declare Sub TQFLSHdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef q As Double, ByRef x As Double, ByRef kq As Long, ByRef p As Double, ByRef d As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef ee As Double, ByRef h As Double, ByRef s As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub PQFLSHdll Lib "REFPROP.DLL" (ByRef p As Double, ByRef q As Double, ByRef x As Double, ByRef kq As Long, ByRef t As Double, ByRef d As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef ee As Double, ByRef h As Double, ByRef s As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub ABFL1dll Lib "REFPROP.DLL" (ByRef a As Double, ByRef b As Double, ByRef x As Double, ByRef i As Long, ByRef ab As String, ByRef dmin As Double, ByRef dmax As Double, ByRef t As Double, ByRef p As Double, ByRef d As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln1 As Long, ByRef ln2 As Long)
    Friend Declare Sub ABFL2dll Lib "REFPROP.DLL" (ByRef a As Double, ByRef b As Double, ByRef x As Double, ByRef kq As Long, ByRef ksat As Long, ByRef ab As String, ByRef tbub As Double, ByRef tdew As Double, ByRef pbub As Double, ByRef pdew As Double, ByRef Dlbub As Double, ByRef Dvdew As Double, ByRef ybub As Double, ByRef xdew As Double, ByRef t As Double, ByRef p As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef p18 As Double, ByRef y As Double, ByRef q As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long, ByRef ln2 As Long)
    Friend Declare Sub DBFL2dll Lib "REFPROP.DLL" (ByRef d As Double, ByRef b As Double, ByRef x As Double, ByRef i As Long, ByRef ab As String, ByRef t As Double, ByRef p As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef xliq As Double, ByRef xvap As Double, ByRef q As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long, ByRef ln2 As Long)
    Friend Declare Sub CRITPdll Lib "REFPROP.DLL" (ByRef x As Double, ByRef tc As Double, ByRef pc As Double, ByRef dc As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub VIRBdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef x As Double, ByRef b As Double)
    Friend Declare Sub DBDTdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef x As Double, ByRef dbt As Double)
    Friend Declare Sub VIRCdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef x As Double, ByRef c As Double)
    Friend Declare Sub TRNPRPdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef d As Double, ByRef x As Double, ByRef eta As Double, ByRef tcx As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub FGCTYdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef d As Double, ByRef x As Double, ByRef f As Double)
    Friend Declare Sub DIELECdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef d As Double, ByRef x As Double, ByRef de As Double)
    Friend Declare Sub SURFTdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef d As Double, ByRef x As Double, ByRef sigma As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub SURTENdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef rhol As Double, ByRef rhov As Double, ByRef xl As Double, ByRef xv As Double, ByRef sigma As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub MELTTdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef x As Double, ByRef p As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub MLTH2Odll Lib "REFPROP.DLL" (ByRef t As Double, ByRef p1 As Double, ByRef p2 As Double)
    Friend Declare Sub MELTPdll Lib "REFPROP.DLL" (ByRef p As Double, ByRef x As Double, ByRef t As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub SUBLTdll Lib "REFPROP.DLL" (ByRef t As Double, ByRef x As Double, ByRef p As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub SUBLPdll Lib "REFPROP.DLL" (ByRef p As Double, ByRef x As Double, ByRef t As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    ''' <summary>
    ''' Returns the molar mass of composition x; the module uses it as the molecular weight in every
    ''' density, energy, entropy and heat-capacity conversion.
    ''' </summary>
    Friend Declare Sub WMOLdll Lib "REFPROP.DLL" (ByRef x As Double, ByRef wm As Double)
    Friend Declare Sub XMASSdll Lib "REFPROP.DLL" (ByRef xmol As Double, ByRef xkg As Double, ByRef wmix As Double)
    ''' <summary>
    ''' ConfigureProjectFluidCompositionArrays passes the same array element as xkg and xmol, so the
    ''' result overwrites its input.
    ''' </summary>
    Friend Declare Sub XMOLEdll Lib "REFPROP.DLL" (ByRef xkg As Double, ByRef xmol As Double, ByRef wmix As Double)
    Friend Declare Sub QMASSdll Lib "REFPROP.DLL" (ByRef qmol As Double, ByRef xl As Double, ByRef xv As Double, ByRef qkg As Double, ByRef xlkg As Double, ByRef xvkg As Double, ByRef wliq As Double, ByRef wvap As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub QMOLEdll Lib "REFPROP.DLL" (ByRef qkg As Double, ByRef xlkg As Double, ByRef xvkg As Double, ByRef qmol As Double, ByRef xl As Double, ByRef xv As Double, ByRef wliq As Double, ByRef wvap As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln As Long)
    Friend Declare Sub INFOdll Lib "REFPROP.DLL" (ByRef icomp As Long, ByRef wmm As Double, ByRef ttrp As Double, ByRef tnbpt As Double, ByRef tc As Double, ByRef pc As Double, ByRef dc As Double, ByRef Zc As Double, ByRef acf As Double, ByRef dip As Double, ByRef Rgas As Double)
    Friend Declare Sub LIMITXdll Lib "REFPROP.DLL" (ByRef htyp As String, ByRef t As Double, ByRef d As Double, ByRef p As Double, ByRef x As Double, ByRef tmin As Double, ByRef tmax As Double, ByRef dmax As Double, ByRef pmax As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln1 As Long, ByRef ln2 As Long)
    Friend Declare Sub LIMITKdll Lib "REFPROP.DLL" (ByRef htyp As String, ByRef icomp As Long, ByRef t As Double, ByRef d As Double, ByRef p As Double, ByRef tmin As Double, ByRef tmax As Double, ByRef dmax As Double, ByRef pmax As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln1 As Long, ByRef ln2 As Long)
    Friend Declare Sub SETKTVdll Lib "REFPROP.DLL" (ByRef icomp As Long, ByRef jcomp As Long, ByRef hmodij As String, ByRef fij As Double, ByRef hfmix As String, ByRef ierr As Long, ByRef herr As String, ByRef ln1 As Long, ByRef ln2 As Long, ByRef ln3 As Long)
    Friend Declare Sub GETKTVdll Lib "REFPROP.DLL" (ByRef icomp As Long, ByRef jcomp As Long, ByRef hmodij As String, ByRef fij As Double, ByRef hfmix As String, ByRef hfij As String, ByRef hbinp As String, ByRef hmxrul As String, ByRef ln1 As Long, ByRef ln2 As Long, ByRef ln3 As Long, ByRef ln4 As Long, ByRef ln5 As Long)
    Friend Declare Sub GETFIJdll Lib "REFPROP.DLL" (ByRef hmodij As String, ByRef fij As Double, ByRef hfij As String, ByRef hmxrul As String, ByRef ln1 As Long, ByRef ln2 As Long, ByRef ln3 As Long)
    Friend Declare Sub PREOSdll Lib "REFPROP.DLL" (ByRef i As Long)
    Friend Declare Sub SETAGAdll Lib "REFPROP.DLL" (ByRef ierr As Long, ByRef herr As String, ByRef ln1 As Long)
    ''' <summary>
    ''' Used only by GetFluidTemperatureRange, with the three-character code "EOS" and a length of
    ''' 3.
    ''' </summary>
    Friend Declare Sub LIMITSdll Lib "REFPROP.DLL" (ByRef htyp As String, ByRef x As Double, ByRef tmin As Double, ByRef tmax As Double, ByRef dmax As Double, ByRef pmax As Double, ByRef ln As Long)
    Friend Declare Sub PHFL1dll Lib "REFPROP.DLL" (ByRef p As Double, ByRef h As Double, ByRef x As Double, ByRef kph As Long, ByRef t As Double, ByRef d As Double, ByRef ierr As Long, ByRef herr As String, ByRef ln1 As Long)
    ''' <summary>
    ''' From here on, flags, error codes and string lengths are declared as Integer (32-bit), where
    ''' the declarations above use Long (64-bit).
    ''' </summary>
    Friend Declare Sub ABFLSHdll Lib "REFPROP.DLL" (ByRef ab As String, ByRef a As Double, ByRef b As Double, ByRef z As Double, ByRef iFlag As Integer, ByRef T As Double, ByRef P As Double, ByRef D As Double, ByRef Dl As Double, ByRef Dv As Double, ByRef x As Double, ByRef y As Double, ByRef q As Double, ByRef e As Double, ByRef h As Double, ByRef s As Double, ByRef Cv As Double, ByRef Cp As Double, ByRef w As Double, ByRef ierr As Integer, ByRef herr As String, ByRef i1 As Integer, ByRef i2 As Integer)
    Friend Declare Sub SETFLUIDSdll Lib "REFPROP.DLL" (ByRef hfld As String, ByRef ierr As Integer, ByRef i1 As Integer)
    Friend Declare Sub ALLPROPSdll Lib "REFPROP.DLL" (ByRef hOut As String, ByRef iUnitNumb As Integer, ByRef iMass As Integer, ByRef iFlag As Integer, ByRef T As Double, ByRef D As Double, ByRef z As Double, ByRef Output As Double, ByRef hUnits As String, ByRef iUnits As Integer, ByRef ierr As Integer, ByRef herr As String, ByRef i1 As Integer, ByRef i2 As Integer, ByRef i3 As Integer)
    ''' <summary>
    ''' Called with iIn = 1 and a single requested index in iOut to fetch one property at a given
    ''' temperature and molar density.
    ''' </summary>
    Friend Declare Sub ALLPROPS0dll Lib "REFPROP.DLL" (ByRef iIn As Integer, ByRef iOut As Integer, ByRef iFlag As Integer, ByRef T As Double, ByRef D As Double, ByRef z As Double, ByRef Output As Double, ByRef ierr As Integer, ByRef herr As String, ByRef i1 As Integer)
    ''' <summary>
    ''' Turns a property code into its index; InitializePropertyEnum calls it with iFlag 0 and
    ''' PropIndex with iFlag 2.
    ''' </summary>
    Friend Declare Sub GETENUMdll Lib "REFPROP.DLL" (ByRef iFlag As Integer, ByRef hEnum As String, ByRef iEnum As Integer, ByRef ierr As Integer, ByRef herr As String, ByRef i1 As Integer, ByRef i2 As Integer)
    ''' <summary>
    ''' GetT_FromPh and GetProperty_FromPT use it to get the saturation temperature at a pressure
    ''' for the composition z.
    ''' </summary>
    Friend Declare Sub TSATPdll Lib "REFPROP.DLL" (ByRef P As Double, ByRef z As Double, ByRef T As Double, ByRef ierr As Integer, ByRef herr As String, ByRef i1 As Integer)
    ''' <summary>
    ''' Every call in this module passes a 10000-space fluid string, so no fluid names are given and
    ''' the call works on the fluids last loaded by SETUPdll; hIn and hOut select the input pair and
    ''' the requested output.
    ''' </summary>
    Friend Declare Sub REFPROPdll Lib "REFPROP.DLL" (ByRef hFld As String, ByRef hIn As String, ByRef hOut As String, ByRef iUnitNumb As Integer, ByRef iMass As Integer, ByRef iFlag As Integer, ByRef a As Double, ByRef b As Double, ByRef zm As Double, ByRef Output As Double, ByRef hUnits As String, ByRef iUnits As Integer, ByRef x As Double, ByRef y As Double, ByRef x3 As Double, ByRef q As Double, ByRef ierr As Integer, ByRef herr As String, ByRef i1 As Integer, ByRef i2 As Integer, ByRef i3 As Integer, ByRef i4 As Integer, ByRef i5 As Integer)
    Friend Declare Sub REFPROP1dll Lib "REFPROP.DLL" (ByRef hIn As String, ByRef hOut As String, ByRef iUnitNumb As Integer, ByRef iMass As Integer, ByRef a As Double, ByRef b As Double, ByRef zm As Double, ByRef ScalarOutput As Double, ByRef q As Double, ByRef ierr As Integer, ByRef herr As String, ByRef i1 As Integer, ByRef i2 As Integer, ByRef i3 As Integer)
    Public Declare Sub ALLPRP200dll Lib "REFPROP.DLL" (ByRef hOut As String, ByRef iUnitNumb As Integer, ByRef iMass As Integer, ByRef iFlag As Integer, ByRef T As Double, ByRef D As Double, ByRef z As Double, ByRef Output As Double, ByRef hUnits As String, ByRef iUnits As Integer, ByRef ierr As Integer, ByRef herr As String, ByRef i1 As Integer, ByRef i2 As Integer, ByRef i3 As Integer)

#End Region

    ''' <summary>
    ''' Component count handed to SETUPdll: 1 for a pure fluid, the number of names for a mixture.
    ''' </summary>
    Private NumberOfComponents As Long
    ''' <summary>
    ''' Fluid directory padded to 255 characters for SETPATHdll; CacheFromDisk sets it before
    ''' checking that the directory exists, so setup routines have a path even when the scan exits
    ''' early.
    ''' </summary>
    Private RefpropFluidsPathFortran As String
    ''' <summary>
    ''' File name, or "|"-joined list of names, last sent to SETUPdll, padded to 10000 characters.
    ''' </summary>
    Private RefPropFluid As String
    ''' <summary>
    ''' Together with ErrorString, receives the error outputs of SETUPdll and DPTSATKdll; each call
    ''' overwrites what the previous one left.
    ''' </summary>
    Private ErrorNumber As Long
    ''' <summary>
    ''' Set to True by InitializeMixtures and to False when Initialize loads a tagged pure fluid.
    ''' </summary>
    Private IsMixture As Boolean
    ''' <summary>
    ''' Fluid catalogue keyed by RefPropFluidIR; it stays Nothing until CacheFromDisk finds at least
    ''' one qualifying file.
    ''' </summary>
    Private RefPropFluidDataList As Generic.Dictionary(Of Long, RefPropFluidData)

    Friend REFPROP9or10 As Integer = 10

    ''' <summary>
    ''' Upper bound for composition arrays; arrays here run 0 To MaxComps, giving MaxComps + 1
    ''' slots.
    ''' </summary>
    Friend MaxComps As Long = 20

    ''' <summary>
    ''' Ordered list of fluid IRs without duplicates. Position i is composition slot i, and the same
    ''' order, minus IRs missing from the catalogue, is the component order sent to SetupMixture.
    ''' Items are only appended, apart from the Clear in ConfigureProjectFluidCompositionArrays, so
    ''' existing slots keep their positions.
    ''' </summary>
    Private FluidCollection As New List(Of Long)
    ''' <summary>
    ''' Default composition whenever a caller passes zm as Nothing; SetupPureFluid sets element 0 to
    ''' 1, the composition of a single pure component.
    ''' </summary>
    Private CompositionArray(0 To MaxComps) As Double

    ''' <summary>
    ''' Mixing-rule file name passed to SETUPdll followed by 255 spaces; the setup calls declare its
    ''' length as 255.
    ''' </summary>
    Private MixFile As String = "HMX.BNC" & "".PadLeft(255)
    ''' <summary>
    ''' Reference-state code for SETUPdll, passed with a declared length of 3 that matches its three
    ''' characters.
    ''' </summary>
    Private FluidReference As String = "DEF"

    Private ErrorString As String = "".PadLeft(255)

    ''' <summary>
    ''' Set only at the end of a completed CacheFromDisk scan; while False, every lazy entry point
    ''' retries the scan, which happens on each call when the fluid directory is missing.
    ''' </summary>
    Private AlreadyCached As Boolean = False
    ''' <summary>
    ''' This holds the file name of the pure fluid last set up, and SetupPureFluid skips SETUPdll
    ''' when asked for this name again. SetupMixture and IsMixtureValid reset it to "None".
    ''' </summary>
    Private CurrentFluid As String = "None"
    ''' <summary>
    ''' Small margin that keeps temperatures strictly inside limits: TempBeyondLimits pulls its
    ''' bounds inward by it, and GetT_FromPh and GetExtrapolatedProperty_FromPT shift saturation
    ''' temperatures by it, in whichever temperature unit they are working in.
    ''' </summary>
    Private TemperatureLimitBuffer As Double = 0.00001

    ''' <summary>
    ''' Shared property table; its indexes become meaningful only after InitializePropertyEnum,
    ''' which CacheFromDisk calls once the fluid directory is found.
    ''' </summary>
    Friend DynamicPropertyEnum As New DynamicPropertyClass

    ''' <summary>
    ''' IRs Initialize could not find in the catalogue, each recorded once.
    ''' </summary>
    Friend FluidIRsNotFound As New List(Of Long)
    ''' <summary>
    ''' Names of single-component project fluids whose IR and name both failed to match; cleared at
    ''' the start of ConfigureProjectFluidCompositionArrays.
    ''' </summary>
    Friend SystemFluidIRsNotFound As New List(Of String)
    ''' <summary>
    ''' Names of mixture members that matched neither by IR nor by name; filled by
    ''' ConfigCompositionArray_Mixture and not cleared in this module, so names can accumulate and
    ''' repeat.
    ''' </summary>
    Friend MixtureFluidIRsNotFound As New List(Of String)
    ''' <summary>
    ''' Ambient fluid names of pipes that matched neither by IR nor by name; cleared at the start of
    ''' ConfigureProjectFluidCompositionArrays.
    ''' </summary>
    Friend ConvectionFluidsNotFound As New List(Of String)

    ''' <summary>
    ''' Fills DynamicPropertyEnum in two passes: first each property's code string, then GETENUMdll
    ''' with iFlag 0 writes each code's index straight into the matching PropertyIndex field. The
    ''' local PropertyIndex only receives each lookup's error code and HUnits its message; neither
    ''' is checked and both are overwritten by every call.
    ''' </summary>
    Friend Sub InitializePropertyEnum()

        Dim PropertyIndex As Integer
        Dim HUnits As String = "".PadLeft(255)

        With DynamicPropertyEnum
            .Temperature.PropertyString = "T"
            .Pressure.PropertyString = "P"
            .Density.PropertyString = "D"
            .SpecificVolume.PropertyString = "V"
            .InternalEnergy.PropertyString = "E"
            .Enthalpy.PropertyString = "H"
            .Entropy.PropertyString = "S"
            .Quality.PropertyString = "Q"
            .Quality_Mol.PropertyString = "QMOLE"
            .Quality_Mass.PropertyString = "QMASS"
            .Cv.PropertyString = "CV"
            .Cp.PropertyString = "CP"
            .Gamma.PropertyString = "CP/CV"
            .SonicVelocity.PropertyString = "W"
            .Z.PropertyString = "Z"
            .BulkModulus.PropertyString = "KKT"
            .Viscosity.PropertyString = "VIS"
            .ThermalConductivity.PropertyString = "TCX"
            .SaturatedVaporPressure.PropertyString = "ANC-TP"
            .BETA.PropertyString = "BETA"
            .R.PropertyString = "R"
            .SaturationTemperature.PropertyString = "ANC-PT"
            ' The codes must be assigned before these lookups, because each lookup reads the
            ' PropertyString set above.
            GETENUMdll(0, .Temperature.PropertyString, .Temperature.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .Pressure.PropertyString, .Pressure.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .Density.PropertyString, .Density.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .SpecificVolume.PropertyString, .SpecificVolume.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .InternalEnergy.PropertyString, .InternalEnergy.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .Enthalpy.PropertyString, .Enthalpy.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .Entropy.PropertyString, .Entropy.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .Quality.PropertyString, .Quality.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .Quality_Mol.PropertyString, .Quality_Mol.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .Quality_Mass.PropertyString, .Quality_Mass.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .Cv.PropertyString, .Cv.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .Cp.PropertyString, .Cp.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .Gamma.PropertyString, .Gamma.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .SonicVelocity.PropertyString, .SonicVelocity.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .Z.PropertyString, .Z.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .BulkModulus.PropertyString, .BulkModulus.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .Viscosity.PropertyString, .Viscosity.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .ThermalConductivity.PropertyString, .ThermalConductivity.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .SaturatedVaporPressure.PropertyString, .SaturatedVaporPressure.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .BETA.PropertyString, .BETA.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .R.PropertyString, .R.PropertyIndex, PropertyIndex, HUnits, 255, 255)
            GETENUMdll(0, .SaturationTemperature.PropertyString, .SaturationTemperature.PropertyIndex, PropertyIndex, HUnits, 255, 255)
        End With

    End Sub

    ''' <summary>
    ''' Builds the catalogue on first access; returns Nothing when the fluid directory does not
    ''' exist, because CacheFromDisk then never creates the dictionary.
    ''' </summary>
    Friend ReadOnly Property GetFluidDataList() As Generic.Dictionary(Of Long, RefPropFluidData)
        Get
            If Not AlreadyCached Then CacheFromDisk()
            Return RefPropFluidDataList
        End Get

    End Property

    ''' <summary>
    ''' Confirms FluidInIR is in the catalogue, registers project glycol fluids through
    ''' UpdateFLuidCollection, and when IsATag is True loads that single fluid into the DLL. A
    ''' missing IR shows a message naming the matching project fluid, records the IR in
    ''' FluidIRsNotFound once, and returns without touching the DLL.
    ''' </summary>
    Friend Sub Initialize(FluidInIR As Long, Optional ByVal IsATag As Boolean = False)

        If Not AlreadyCached Then CacheFromDisk()

        Dim FluidIndex As Integer
        Dim FluidName As String
        Dim Message As String

        ' Also taken when the catalogue is Nothing, so a missing fluid directory is reported to
        ' the user as a missing fluid.
        If RefPropFluidDataList Is Nothing OrElse Not RefPropFluidDataList.ContainsKey(FluidInIR) Then
            'could not find the fluid in the list - throw a message to the user
            For FluidIndex = 1 To COMPDATA.SystemData.NumberOfProjectFluids
                ' The project fluid is looked up only to name it in the message; if none has this
                ' IR, FluidName stays Nothing and the message shows empty quotes.
                If COMPDATA.SystemData.ProjectFluid(FluidIndex).CPFluid_IR = FluidInIR Then
                    FluidName = COMPDATA.SystemData.ProjectFluid(FluidIndex).FluidName
                    Exit For
                End If
            Next

            Message = GlobalMod.AFTAppName & " cannot find the fluid """ & FluidName & """ in the REFPROP fluid directory. Either the fluid file is corrupt, missing, or the data in the file has changed. Please remove and reselect the fluid from the System Properties window."
            COMMON.ShowMessage(Message, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
            If Not FluidIRsNotFound.Contains(FluidInIR) Then FluidIRsNotFound.Add(FluidInIR)
            Exit Sub
        End If

        ' Runs before the tag setup; any new glycol components make it call SetupMixture, which
        ' resets CurrentFluid to "None", so the check below cannot skip the pure-fluid setup that
        ' must replace that mixture.
        UpdateFLuidCollection()

        If IsATag Then
            ' Returns early when the DLL already holds this file, leaving IsMixture unchanged.
            If CurrentFluid = RefPropFluidDataList.Item(FluidInIR).FluidFileName Then Exit Sub
            SetupPureFluid(RefPropFluidDataList.Item(FluidInIR).FluidFileName)
            IsMixture = False
        End If

    End Sub

    ''' <summary>
    ''' Loads the listed catalogue fluids into the DLL as one mixture, in list order. Every IR must
    ''' be a key of RefPropFluidDataList, or the dictionary indexer throws KeyNotFoundException.
    ''' Only the names reach SetupMixture; compositions are supplied later through the zm argument
    ''' of the property functions.
    ''' </summary>
    Friend Sub InitializeMixtures(MixtureIRs As List(Of Long), MixtureFractions As List(Of Double), FractionType As Integer)
        'Intialize mixture fluids from the project
        Dim MixtureNames(MixtureIRs.Count - 1) As String
        Dim MixtureFractions_Ary(MixtureFractions.Count - 1) As Double

        If Not AlreadyCached Then CacheFromDisk()
        ' Runs before SetupMixture below, so any setup it triggers for the whole collection is
        ' replaced by this mixture.
        UpdateFLuidCollection()

        For Index1 As Integer = 0 To MixtureIRs.Count - 1
            MixtureNames(Index1) = RefPropFluidDataList(MixtureIRs(Index1)).FluidFileName
            MixtureFractions_Ary(Index1) = MixtureFractions(Index1)
        Next Index1

        SetupMixture(MixtureNames)
        IsMixture = True

    End Sub

    ''' <summary>
    ''' Looks up a property code with GETENUMdll using iFlag 2 and returns its index, or -999 when
    ''' the DLL reports a nonzero error; callers must test for -999 before using the result as an
    ''' index.
    ''' </summary>
    Friend Function PropIndex(ByVal PropertyString As String) As Integer
        Dim Units As String = "".PadLeft(255)
        Dim Index As Integer
        Dim Ierr As Integer

        GETENUMdll(2, PropertyString, Index, Ierr, Units, 255, 255)

        If Ierr = 0 Then
            Return CInt(Index)
        Else
            Return -999
        End If

    End Function

    ''' <summary>
    ''' Adds AddMeToTheList (when positive) and the components of ethylene or propylene glycol
    ''' project fluids to FluidCollection, then reloads the DLL with the whole collection as a
    ''' mixture, but only if the collection grew. Example: with {7, 12} present and AddMeToTheList =
    ''' 30, the count goes from 2 to 3, so SetupMixture receives the file names for 7, 12 and 30 in
    ''' that order; a second call with 30 adds nothing and skips the setup.
    ''' </summary>
    Friend Sub UpdateFLuidCollection(Optional ByRef AddMeToTheList As Long = 0)

        If Not AlreadyCached Then CacheFromDisk()

        Dim FluidsInRefPropCollection() As String
        Dim IndexA As Integer
        Dim IndexOfReference As Integer

        ' Count before any additions; comparing against it afterwards decides whether the DLL must
        ' be reloaded.
        IndexOfReference = FluidCollection.Count

        ' And does not short-circuit, so Contains runs even for 0; zero and negative IRs are never
        ' added.
        If AddMeToTheList > 0 And Not FluidCollection.Contains(AddMeToTheList) Then FluidCollection.Add(AddMeToTheList)

        'check if there is a steam fluid in the system and add it to the fluid collection so it is configured for the Refprop composition
        For Index2 As Integer = 1 To COMPDATA.SystemData.NumberOfProjectFluids
            With COMPDATA.SystemData.ProjectFluid(Index2)
                Select Case .FluidType
                    Case FluidTypeEnum.Ethylene_Glycol, FluidTypeEnum.Propylene_Glycol
                        ' A glycol fluid with its own positive IR is added as one component; one
                        ' with IR 0 and mixture members contributes each member's IR instead.
                        If .CPFluid_IR > 0 And Not FluidCollection.Contains(.CPFluid_IR) Then 'thsi is a single fluid
                            If Not RefPropFluidDataList.ContainsKey(.CPFluid_IR) Then
                                ' GetUpdatedFluidIR_ByName takes the IR ByRef, so a match by name
                                ' rewrites this project fluid's CPFluid_IR before it is added;
                                ' with no match the unknown IR is still added, and the rebuild
                                ' below leaves it out of the setup names.
                                If Not GetUpdatedFluidIR_ByName(.CPFluid_IR, .FluidName) Then

                                End If
                            End If

                            FluidCollection.Add(.CPFluid_IR)
                        ElseIf .CPFluid_IR = 0 And .CPNumFluidsInMixture > 0 Then
                            For IndexA = 1 To .CPNumFluidsInMixture
                                If Not FluidCollection.Contains(.CPMixture(IndexA).Fluid_IR) Then FluidCollection.Add(.CPMixture(IndexA).Fluid_IR)
                            Next IndexA
                        End If
                End Select
            End With
        Next Index2

        If FluidCollection.Count > IndexOfReference Then
            'there has been a change in fluids added to the fluid collection - now recalc the array for the new fluids
            IndexOfReference = 0
            For Each FluidIR As Long In FluidCollection
                ' Only IRs known to the catalogue become names, so the DLL's component list is
                ' shorter than FluidCollection whenever some IRs are unknown.
                If RefPropFluidDataList.ContainsKey(FluidIR) Then
                    ReDim Preserve FluidsInRefPropCollection(IndexOfReference)
                    FluidsInRefPropCollection(IndexOfReference) = RefPropFluidDataList(FluidIR).FluidFileName
                    IndexOfReference += 1
                End If
            Next FluidIR
            ' The array stays Nothing when no collected IR is in the catalogue, and then no setup
            ' is attempted.
            If FluidsInRefPropCollection IsNot Nothing Then SetupMixture(FluidsInRefPropCollection)
        End If

        Exit Sub

    End Sub

    ''' <summary>
    ''' Returns True only when the catalogue entry for FluidIR has a ShortName equal to Name. Any
    ''' exception, such as a missing key or an unset catalogue, yields False. Both parameters are
    ''' Object, so the key lookup and the comparison are resolved at run time.
    ''' </summary>
    Friend Function IsRefPropFluid(ByRef FluidIR As Object, ByRef Name As Object) As Boolean

        Try
            If RefPropFluidDataList.Item(FluidIR).ShortName = Name Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Searches the catalogue for a ShortName equal to Name ignoring case and, on the first hit in
    ''' dictionary order, writes that key into the ByRef FluidIR. FluidIR is left untouched when
    ''' nothing matches. Because CacheFromDisk stores the water file's short name as "Steam", a
    ''' search for "Water" finds nothing.
    ''' </summary>
    Friend Function GetUpdatedFluidIR_ByName(ByRef FluidIR As Long, ByVal Name As String) As Boolean
        'called when a project fluid has a Cpfluid_IR that could not be find in the RefProp fluid ist. For some of the older projects we use shortname incorrectly for the
        'air fluid, instead of Air (dry) we just stored "Air" in the shortname and IR 1 because Refprop recognizes just "Air" as the nonviscous air
        'Later renamed the refprop dry air fluid, without IR change, which makes our older projects with few air fluids unaccessible.

        If Not AlreadyCached Then CacheFromDisk()

        ' Equals here is case-sensitive, so only the exact upper-case "AIR" is mapped; the search
        ' below ignores case for every name.
        If Name.Equals("AIR") Then Name = "Air (dry)"

        Dim FoundFluid As Boolean

        For Each FluidIR_Check As Long In RefPropFluidDataList.Keys
            If RefPropFluidDataList(FluidIR_Check).ShortName.Equals(Name, StringComparison.CurrentCultureIgnoreCase) Then
                'we have found the fluid based on name instead of IR
                'replace the IR with the refprop generated IR
                FluidIR = FluidIR_Check
                FoundFluid = True
                Exit For
            End If
        Next FluidIR_Check

        If FoundFluid Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Rebuilds FluidCollection from empty, so slot positions follow the order in which project
    ''' fluids, then qualifying pipe ambient fluids, are met. The whole body sits in a Try with an
    ''' empty Catch, so an exception ends the pass silently and leaves later fluids and pipes
    ''' unprocessed. FluidIRsNotFound and MixtureFluidIRsNotFound are not cleared here and keep
    ''' earlier entries.
    ''' </summary>
    Friend Sub ConfigureProjectFluidCompositionArrays()

        'set RefPropComposition for each multicomponent fluid in the project fluids
        '  then Reconfigure the component composition arrays for pipes/junctions
        'in:    set of fluids decalred in CSystemsData.ProjectFluids array

        'This Sub needs to be called anytime the Project Fluid Composition data changes
        '  NOTE reinitialization of the FluidCOmpSet variable means fluid composition will not be
        '    carried over from case to case

        Dim TotConc As Single
        Dim ProjectFluidIndex As Integer
        Dim PipeIndex As Integer

        If Not AlreadyCached Then CacheFromDisk()

        FluidCollection.Clear()
        ConvectionFluidsNotFound.Clear()
        SystemFluidIRsNotFound.Clear()

        Try
            'Cycle through the project fluids and build/maintain the component fluid composition array
            For ProjectFluidIndex = 1 To COMPDATA.SystemData.NumberOfProjectFluids
                With COMPDATA.SystemData.ProjectFluid(ProjectFluidIndex)
                    'single fluids
                    If .FluidType = FluidTypeEnum.SingleComponent And .CPFluid_IR > 0 Then
                        If Not RefPropFluidDataList.ContainsKey(.CPFluid_IR) Then 'if the fluid IR could not be found in the Refprop
                            If Not GetUpdatedFluidIR_ByName(.CPFluid_IR, .FluidName) Then
                                SystemFluidIRsNotFound.Add(.FluidName)
                            End If
                        Else
                        End If

                        ' Adds the IR to FluidCollection, which may reload the DLL, and sets
                        ' RefPropComposition to 1 in that IR's slot.
                        ConfigCompositionArray_SingleFLuid(.CPFluid_IR, .RefPropComposition) 'Get the ProjectFLuid IR from the RefPropDataList based on Fluid Index

                    End If
                    'mixtures
                    If (.FluidType = FluidTypeEnum.Mixture Or .FluidType = FluidTypeEnum.AirMix) And .CPNumFluidsInMixture > 0 Then

                        ' Mixture and AirMix fluids fill RefPropComposition slot by slot from
                        ' their member fractions.
                        ConfigCompositionArray_Mixture(ProjectFluidIndex, .RefPropComposition)

                        If COMPDATA.SystemData.FractionUnitsType = FractionUnitsTypeEnum.Molar Then
                            ' With molar fraction units, the same element is given as XMOLEdll's
                            ' input and output, so the converted fractions overwrite
                            ' RefPropComposition in place; TotConc receives the mixture molar
                            ' mass.
                            XMOLEdll(COMPDATA.SystemData.ProjectFluid(ProjectFluidIndex).RefPropComposition(0), COMPDATA.SystemData.ProjectFluid(ProjectFluidIndex).RefPropComposition(0), TotConc)
                        End If

                    End If
                End With
            Next ProjectFluidIndex

            ' Only for database sources 6 and 7 are the 1-based PureFluid arrays rebuilt from
            ' FluidCollection and the pipe and junction compositions converted.
            If COMPDATA.SystemData.DatabaseSource = 6 Or COMPDATA.SystemData.DatabaseSource = 7 Then
                'now clean out the fluids collection
                If FluidCollection.Count > 0 Then

                    ' Arrays run 0 To Count and are filled from index 1, so element 0 stays empty
                    ' and PureFluidIR(k) is FluidCollection item k - 1.
                    ReDim PureFluidIR(0 To FluidCollection.Count)
                    ReDim PureFluidNames(0 To FluidCollection.Count)
                    ReDim PureFluidNameAlias(0 To FluidCollection.Count)
                    NumberOfPureFluids = FluidCollection.Count

                    For ProjectFluidIndex = 1 To NumberOfPureFluids
                        PureFluidIR(ProjectFluidIndex) = FluidCollection.Item(ProjectFluidIndex - 1)
                        ' IRs missing from the catalogue get the name "-", which is also what
                        ' GetFluidAlias receives for them.
                        PureFluidNames(ProjectFluidIndex) = If(RefPropFluidDataList.ContainsKey(FluidCollection.Item(ProjectFluidIndex - 1)), RefPropFluidDataList.Item(FluidCollection.Item(ProjectFluidIndex - 1)).ShortName, "-")
                        PureFluidNameAlias(ProjectFluidIndex) = FLUID.GetFluidAlias(PureFluidNames(ProjectFluidIndex))
                    Next ProjectFluidIndex

                    ConfigurePipeCompositionArrays_Arrow()
                    ConfigureJctCompositionArrays_Arrow()
                End If
            End If

            ' Ambient fluids of qualifying pipes are remapped by name when unknown and then added
            ' after all project fluids, so their slots come last.
            For PipeIndex = 1 To GlobalMod.MaxPipeIndex
                With GlobalMod.PipeObj(PipeIndex)
                    If .HeatTransferModel = 2 And .HTResistance(6).ConductivitySourceType <> 0 And .AmbientFluidDB = FluidDatabaseTypeEnum.Refprop Then 'Only add convection fluids for Refprop
                        If .AmbientFluidID > 0 Then
                            If Not RefPropFluidDataList.ContainsKey(.AmbientFluidID) Then
                                If Not GetUpdatedFluidIR_ByName(.AmbientFluidID, .AmbientFluidName) Then
                                    ConvectionFluidsNotFound.Add(.AmbientFluidName)
                                End If
                            End If
                        End If

                        ' Called even when the name match failed; UpdateFLuidCollection then adds
                        ' the unknown IR to the list but leaves it out of the setup names.
                        UpdateFLuidCollection(.AmbientFluidID)
                    End If
                End With
            Next
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Returns True as soon as any element is positive. An empty array gives False because UBound
    ''' is -1 and the loop never runs; arrays of only zeros or negatives also give False.
    ''' </summary>
    Friend Function IsCompositionValid(ByVal RefPropComposition() As Double) As Boolean
        'determine if there is a there is a solver fluid species - this is used to set Fluid.dll external calls  04/23/12
        Dim Index1 As Integer
        Dim Valid As Boolean = False

        For Index1 = 0 To UBound(RefPropComposition)
            If RefPropComposition(Index1) > 0 Then
                Valid = True
                Exit For
            End If
        Next Index1

        Return Valid

    End Function

    ''' <summary>
    ''' For each pipe, copies the 1-based OutputConc mass fractions into MassFractionHolder,
    ''' converts them to mole fractions with SwitchMixtureFraction(1, ...), and stores them one
    ''' place lower in a fresh zero-filled FluidComposition, so slot k - 1 holds fluid k.
    ''' NumberOfPureFluids and Mw_Prop must match the arrays built in
    ''' ConfigureProjectFluidCompositionArrays; the method returns at once when MassFractionHolder
    ''' is Nothing.
    ''' </summary>
    Friend Sub ConfigurePipeCompositionArrays_Arrow()
        '5/30/12 (WO 765)
        '  'Back convert' the pipe OutputConc array so it is stored in SysCADMole Fraction terms

        '2/12/13 Error fix fix when mixture members not project fluids.
        If MassFractionHolder Is Nothing Then Exit Sub

        For PipeIndex As Integer = 1 To GlobalMod.MaxPipeIndex
            With GlobalMod.PipeObj(PipeIndex)
                For SolverFluidIndex As Integer = 1 To NumberOfPureFluids
                    MassFractionHolder(SolverFluidIndex) = .OutputConc(SolverFluidIndex)
                Next
                SwitchMixtureFraction(1, MassFractionHolder, MoleFractionHolder)
                ' ReDim without Preserve discards the pipe's previous composition; slots from
                ' NumberOfPureFluids upward stay 0.
                ReDim .FluidComposition(0 To MaxComps)
                For SolverFluidIndex As Integer = 1 To NumberOfPureFluids
                    .FluidComposition(SolverFluidIndex - 1) = MoleFractionHolder(SolverFluidIndex)
                Next
            End With
        Next

    End Sub

    ''' <summary>
    ''' Same mass-to-mole conversion as ConfigurePipeCompositionArrays_Arrow, applied to every
    ''' junction's OutputConc and FluidComposition.
    ''' </summary>
    Friend Sub ConfigureJctCompositionArrays_Arrow()
        '5/30/12  (WO 765)
        '  'Back convert' the pipe OutputConc array so it is stored in SysCADMole Fraction terms

        '2/12/13 Error fix fix when mixture members not project fluids.
        If MassFractionHolder Is Nothing Then Exit Sub

        For JctIndex As Integer = 1 To GlobalMod.MaxJctIndex
            With GlobalMod.JctObj(JctIndex)
                For SolverFluidIndex As Integer = 1 To NumberOfPureFluids
                    MassFractionHolder(SolverFluidIndex) = .OutputConc(SolverFluidIndex)
                Next
                SwitchMixtureFraction(1, MassFractionHolder, MoleFractionHolder)
                ReDim .FluidComposition(0 To MaxComps)
                For SolverFluidIndex As Integer = 1 To NumberOfPureFluids
                    .FluidComposition(SolverFluidIndex - 1) = MoleFractionHolder(SolverFluidIndex)
                Next
            End With
        Next

    End Sub

    ''' <summary>
    ''' Converts fractions between mass and mole bases over elements 1 to NumberOfPureFluids using
    ''' Mw_Prop, then normalizes them to sum to 1. MixType 1 divides by molecular weight (mass to
    ''' mole), 2 multiplies (mole to mass), and any other value only normalizes NewFraction's
    ''' existing values. Example with MixType 1, mass fractions 0.5 and 0.5 and Mw 2 and 32: 0.25
    ''' and 0.015625, total 0.265625, giving about 0.941 and 0.059.
    ''' </summary>
    Private Sub SwitchMixtureFraction(ByVal MixType As Integer, ByRef OldFraction() As Single, ByRef NewFraction() As Single)
        Dim FractionTotal As Single
        Dim PureFluidIndex As Integer

        FractionTotal = 0
        For PureFluidIndex = 1 To NumberOfPureFluids
            Select Case MixType
                Case 1
                    NewFraction(PureFluidIndex) = OldFraction(PureFluidIndex) / Mw_Prop(PureFluidIndex)
                Case 2
                    NewFraction(PureFluidIndex) = OldFraction(PureFluidIndex) * Mw_Prop(PureFluidIndex)
            End Select
            FractionTotal += NewFraction(PureFluidIndex)
        Next PureFluidIndex
        ' Skipping normalization when the total is 0 avoids a division by zero and leaves all-zero
        ' fractions as they are.
        If FractionTotal > 0 Then
            For PureFluidIndex = 1 To NumberOfPureFluids
                NewFraction(PureFluidIndex) = NewFraction(PureFluidIndex) / FractionTotal
            Next PureFluidIndex
        End If
        ' ** Solver fluid is already in the new mixture volume fraction basis

    End Sub

    ''' <summary>
    ''' Scans the fluid directory from PathObj(18) once and fills RefPropFluidDataList from each
    ''' .FLD or .PPF file's header lines, keyed by the hexadecimal value of the file's hash line. It
    ''' also calls InitializePropertyEnum, so property indexes exist only once the directory is
    ''' found. AlreadyCached is set only after the loop, so a missing directory makes every lazy
    ''' caller repeat the check.
    ''' </summary>
    Private Sub CacheFromDisk()

        Dim FluidSourcePath As String
        Dim FluidShortName As String
        Dim FluidFullName As String
        Dim ChemicalFormulaStructure As String
        Dim ChemicalFormula As String
        Dim Synonym As String
        Dim HashNum As String
        Dim RefPropFluidData As RefPropFluidData

        If AlreadyCached Then Exit Sub

        ' Padded to the 255 characters given to SETPATHdll; a path longer than 255 characters
        ' makes PadLeft throw.
        RefpropFluidsPathFortran = PathObj(18).CurrentPath & "".PadLeft(255 - PathObj(18).CurrentPath.Length)

        FluidSourcePath = RefpropFluidsPathFortran.Trim

        Dim sLineSplitLine As String
        Dim sLineSplit() As String
        Dim sLineSplit1() As String
        Dim sLineSplit2() As String
        Dim sLineSplit3() As String
        Dim sLineSplit4() As String
        Dim sLineSplit5() As String
        Dim sLineSplit6() As String
        Dim FluidIndex As Integer

        If Not IO.Directory.Exists(FluidSourcePath) Then Exit Sub

        FluidIndex = 1

        InitializePropertyEnum()

        For Each fldPath13 In IO.Directory.EnumerateFiles(FluidSourcePath)
            ' Contains is case-sensitive and matches anywhere in the full path, so files with
            ' lower-case extensions are not read.
            If fldPath13.Contains(".FLD") Or fldPath13.Contains(".PPF") Then

                Dim fldLines13 As String() = IO.File.ReadAllLines(fldPath13)

                ' Each file starts with empty fields so values never carry over from the previous
                ' file.
                FluidShortName = ""
                FluidFullName = ""
                ChemicalFormulaStructure = ""
                ChemicalFormula = ""
                Synonym = ""
                HashNum = ""

                For Each sLineSplitLine In fldLines13
                    ' Select Case True takes the first pattern a line contains, ignoring case; the
                    ' value is the text before the first "!", with line-feed characters removed
                    ' and surrounding spaces trimmed.
                    Select Case True
                        Case sLineSplitLine.IndexOf("!short name", 0, StringComparison.CurrentCultureIgnoreCase) > -1
                            sLineSplit = sLineSplitLine.Split("!")
                            If sLineSplit(0).Contains(Chr(10)) Then
                                FluidShortName = sLineSplit(0).Replace(Chr(10), "").Trim
                            Else
                                FluidShortName = sLineSplit(0).Trim
                            End If
                        Case sLineSplitLine.IndexOf("!full name", 0, StringComparison.CurrentCultureIgnoreCase) > -1
                            sLineSplit1 = sLineSplitLine.Split("!")
                            If sLineSplit1(0).Contains(Chr(10)) Then
                                FluidFullName = sLineSplit1(0).Replace(Chr(10), "").Trim
                            Else
                                FluidFullName = sLineSplit1(0).Trim
                            End If
                        Case sLineSplitLine.IndexOf("!chemical formula", 0, StringComparison.CurrentCultureIgnoreCase) > -1
                            sLineSplit2 = sLineSplitLine.Split("!")
                            If sLineSplit2(0).Contains(Chr(10)) Then
                                ChemicalFormulaStructure = sLineSplit2(0).Replace(Chr(10), "").Trim
                            Else
                                ChemicalFormulaStructure = sLineSplit2(0).Trim
                            End If
                            ' The formula is the text after "{" with "}" removed, and both braces
                            ' must sit past the start of the comment text, otherwise "-" is
                            ' stored. Example: "CH4 !chemical formula {CH4}" gives structure "CH4"
                            ' and formula "CH4".
                            If sLineSplit2(1).IndexOf("{") > 0 And sLineSplit2(1).IndexOf("}") > 0 Then
                                sLineSplit3 = sLineSplit2(1).Split("{")
                                ChemicalFormula = sLineSplit3(1).Replace("}", "")
                            Else
                                ChemicalFormula = "-"
                            End If
                        ' The hash line becomes the catalogue key below, so a file without one
                        ' keeps HashNum "0".
                        Case sLineSplitLine.IndexOf("!Hash number from InChI Key", 0, StringComparison.CurrentCultureIgnoreCase) > -1
                            sLineSplit4 = sLineSplitLine.Split("!")
                            If sLineSplit4(0).Contains(Chr(10)) Then
                                HashNum = sLineSplit4(0).Replace(Chr(10), "").Trim
                            Else
                                HashNum = sLineSplit4(0).Trim
                            End If
                        Case sLineSplitLine.IndexOf("!synonym", 0, StringComparison.CurrentCultureIgnoreCase) > -1
                            sLineSplit5 = sLineSplitLine.Split("!")
                            If sLineSplit5(0).Contains(Chr(10)) Then
                                ' When line feeds are present, the synonym is the second
                                ' line-feed-separated piece.
                                sLineSplit6 = sLineSplit5(0).Split(Chr(10))
                                Synonym = sLineSplit6(1).Trim
                            Else
                                Synonym = sLineSplit5(0).Trim
                            End If
                    End Select
                Next

                If FluidShortName = "" Then FluidShortName = "-"
                If FluidFullName = "" Then FluidFullName = "-"
                If ChemicalFormulaStructure = "" Then ChemicalFormulaStructure = "-"
                If ChemicalFormula = "" Then ChemicalFormula = "-"
                If Synonym = "" Then Synonym = "-"
                If HashNum = "" Then HashNum = "0"

                'Initialize the dictionary if this is the first line being processed
                If RefPropFluidDataList Is Nothing Then RefPropFluidDataList = New Generic.Dictionary(Of Long, RefPropFluidData)

                'Add the fluid data to the collection
                RefPropFluidData = Nothing
                RefPropFluidData.ShortName = FluidShortName
                RefPropFluidData.FullName = FluidFullName
                RefPropFluidData.FluidStructure = ChemicalFormulaStructure
                RefPropFluidData.ChemicalFormula = ChemicalFormula
                RefPropFluidData.Synonym = Synonym
                ' FluidPath keeps the full path; FluidFileName below keeps only what SETUPdll is
                ' given.
                RefPropFluidData.FluidPath = fldPath13
                RefPropFluidData.HashNum = HashNum

                ' Files with these four hash values are skipped entirely and never enter the
                ' catalogue.
                Select Case HashNum
                    Case "404a404a", "407c407c", "410a410a", "507a507a"
                        Continue For
                    Case Else
                        ' A short name of exactly "Water" is stored as "Steam", so lookups by name
                        ' must use "Steam".
                        If RefPropFluidData.ShortName = "Water" Then
                            RefPropFluidData.ShortName = "Steam"
                        End If

                        Try
                            ' The IR is the hash text read as hexadecimal: "1a2b" gives 6699 and
                            ' the default "0" gives 0. When two files share an IR, the first one
                            ' enumerated is kept.
                            RefPropFluidData.RefPropFluidIR = CLng(Convert.ToInt64(HashNum, 16))
                            ' Text after the last backslash; with no backslash LastIndexOf returns
                            ' -1 and the whole path is kept.
                            Dim refPropPath As String = fldPath13.Substring(fldPath13.LastIndexOf("\") + 1)
                            RefPropFluidData.FluidFileName = refPropPath
                            If Not RefPropFluidDataList.ContainsKey(RefPropFluidData.RefPropFluidIR) Then
                                RefPropFluidDataList.Add(RefPropFluidData.RefPropFluidIR, RefPropFluidData)
                            End If
                        Catch ex As Exception
                            ' Hash text that is not valid hexadecimal lands here: a short name
                            ' containing "air" in any case gets IR 1, and any other file is
                            ' skipped.
                            If FluidShortName.IndexOf("air", 0, StringComparison.CurrentCultureIgnoreCase) > -1 Then
                                RefPropFluidData.RefPropFluidIR = 1
                                Dim refPropPath As String = fldPath13.Substring(fldPath13.LastIndexOf("\") + 1)
                                RefPropFluidData.FluidFileName = refPropPath
                                RefPropFluidDataList.Add(RefPropFluidData.RefPropFluidIR, RefPropFluidData)
                            Else
                                Continue For
                            End If
                        End Try

                End Select

                FluidIndex += 1

            End If
        Next

        AlreadyCached = True

    End Sub

    ''' <summary>
    ''' Loads one fluid file into the DLL as a single component and makes CompositionArray a pure
    ''' composition. It does nothing when CurrentFluid already equals FluidIn. A nonzero ErrorNumber
    ''' other than 117 is shown to the user; CurrentFluid is updated even then, so the next call
    ''' with the same name does not retry the setup.
    ''' </summary>
    Private Sub SetupPureFluid(ByRef FluidIn As String)
        'called by the Initialize proc

        'check if REFPROP is already setup with specified fluid   
        'skip following steps if same REFPROP fluid already set
        If CurrentFluid = FluidIn Then Exit Sub

        NumberOfComponents = 1
        RefPropFluid = FluidIn
        ' Padded to the 10000 characters declared as the fluid-string length in the SETUPdll call;
        ' a longer name makes PadLeft throw.
        RefPropFluid &= "".PadLeft(10000 - RefPropFluid.Length)
        ' Set before every setup so file names resolve against the fluid directory.
        SETPATHdll(RefpropFluidsPathFortran, 255)
        CompositionArray(0) = 1
        ' The trailing arguments are the declared lengths: 10000 for the fluid string, 255 for
        ' MixFile, 3 for FluidReference and 255 for ErrorString.
        SETUPdll(NumberOfComponents, RefPropFluid, MixFile, FluidReference, ErrorNumber, ErrorString, 10000, 255, 3, 255)

        If ErrorNumber > 0 And ErrorNumber <> 117 Then 'there is some error number when calling when setting up that does not indicate an actual error and still returns valid properties
            ShowMessage(ErrorString, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, Nothing, -1, MessageBoxDefaultButton.Button1, Nothing)
        End If

        CurrentFluid = FluidIn

    End Sub

    ''' <summary>
    ''' Joins the file names with "|" in array order and loads them into the DLL as one mixture, so
    ''' slot k of any composition array refers to FluidsIn(k). Errors stay in ErrorNumber and
    ''' ErrorString without being shown. Example: {"a.FLD", "b.FLD"} becomes "a.FLD|b.FLD" with
    ''' NumberOfComponents 2; a joined string over 10000 characters makes PadLeft throw.
    ''' </summary>
    Private Sub SetupMixture(ByVal FluidsIn() As String)
        '5/24/2012 (WO 765)

        Dim FluidName As String

        NumberOfComponents = FluidsIn.Length
        RefPropFluid = ""
        For Each FluidName In FluidsIn
            If RefPropFluid = "" Then
                RefPropFluid = FluidName
            Else
                RefPropFluid = RefPropFluid & "|" & FluidName
            End If
        Next FluidName

        RefPropFluid &= "".PadLeft(10000 - RefPropFluid.Length)
        SETPATHdll(RefpropFluidsPathFortran, 255)

        SETUPdll(NumberOfComponents, RefPropFluid, MixFile, FluidReference, ErrorNumber, ErrorString, 10000, 255, 3, 255)
        ' Resetting CurrentFluid forces the next SetupPureFluid call to reload, even for the fluid
        ' it set last.
        CurrentFluid = "None"

    End Sub

    ''' <summary>
    ''' Validates by actually setting the mixture up, so on return the DLL holds these fluids (or a
    ''' failed setup) and CurrentFluid is reset to "None". Callers must set up the intended fluids again
    ''' afterwards. Any nonzero ErrorNumber returns False, including the 117 that SetupPureFluid
    ''' tolerates.
    ''' </summary>
    Friend Function IsMixtureValid(ByVal FluidsIn() As String, Optional ByRef RefPropErrorMsg As String = "") As Boolean

        '05/11/12 (WO 765)
        Dim FluidName As String

        NumberOfComponents = FluidsIn.Length
        RefPropFluid = ""
        For Each FluidName In FluidsIn
            If RefPropFluid = "" Then
                RefPropFluid = FluidName
            Else
                RefPropFluid = RefPropFluid & "|" & FluidName
            End If
        Next FluidName

        RefPropFluid &= "".PadLeft(10000 - RefPropFluid.Length)
        SETPATHdll(RefpropFluidsPathFortran, 255)
        SETUPdll(NumberOfComponents, RefPropFluid, MixFile, FluidReference, ErrorNumber, ErrorString, 10000, 255, 3, 255)
        CurrentFluid = "None"

        If ErrorNumber = 0 Then
            Return True
        Else
            ' The message is the DLL's 255-character ErrorString as padded, so callers may need to
            ' trim it.
            RefPropErrorMsg = ErrorString
            Return False
        End If

    End Function

    ''' <summary>
    ''' Ensures FluidIR is in FluidCollection (reloading the DLL if it is new), then replaces
    ''' CompArray with a fresh zero array of MaxComps + 1 slots holding 1 in that IR's slot.
    ''' Example: with FluidCollection {7, 12, 30} and FluidIR 12, CompArray(1) = 1. FluidIR must be
    ''' positive so UpdateFLuidCollection guarantees its presence; an absent IR makes Item read past
    ''' the list's end and throw, and an IR at position MaxComps or later is never reached, leaving
    ''' all zeros.
    ''' </summary>
    Friend Sub ConfigCompositionArray_SingleFLuid(ByVal FluidIR As Long, ByRef CompArray() As Double)

        UpdateFLuidCollection(FluidIR)

        Dim FluidIndex As Integer

        'clear out the current values from the RefProp fluid composition array
        ReDim CompArray(0 To MaxComps)

        For FluidIndex = 0 To MaxComps - 1
            If FluidCollection.Item(FluidIndex) = FluidIR Then
                CompArray(FluidIndex) = 1
                Exit For
            End If
        Next FluidIndex

    End Sub

    ''' <summary>
    ''' Sets CompArray(i) to the fraction of the member of project fluid FluidIndex whose IR equals
    ''' FluidCollection item i, and 0 where no member matches. Example: FluidCollection {5, 9, 14}
    ''' with members (9, 0.3) and (14, 0.7) gives {0, 0.3, 0.7, 0, ...}. Unknown member IRs are
    ''' remapped by name on the way, rewriting the project data; a name that still fails is added to
    ''' MixtureFluidIRsNotFound on every pass of the outer loop, so it can appear several times.
    ''' </summary>
    Friend Sub ConfigCompositionArray_Mixture(ByVal FluidIndex As Integer, ByRef CompArray() As Double)

        'clear out the current values from the RefProp fluid composition array
        ReDim CompArray(0 To MaxComps)
        Dim i As Integer, Index1 As Integer

        UpdateFLuidCollection()

        With COMPDATA.SystemData.ProjectFluid(FluidIndex)
            For i = 0 To FluidCollection.Count - 1
                For Index1 = 1 To .CPNumFluidsInMixture
                    If Not RefPropFluidDataList.ContainsKey(.CPMixture(Index1).Fluid_IR) Then
                        If Not GetUpdatedFluidIR_ByName(.CPMixture(Index1).Fluid_IR, .CPMixture(Index1).Fluidname) Then
                            MixtureFluidIRsNotFound.Add(.CPMixture(Index1).Fluidname)
                        End If 'End if we cannot find the fluid based on name, either, throw a message.
                    End If
                    ' Exit For stops at the first member matching this slot; the Else branch
                    ' writing 0 only repeats the zero-fill from the ReDim.
                    If FluidCollection(i) = .CPMixture(Index1).Fluid_IR Then
                        CompArray(i) = .CPMixture(Index1).MixtureFraction
                        Exit For
                    Else
                        CompArray(i) = 0
                    End If
                Next Index1
            Next i
        End With

    End Sub

    ''' <summary>
    ''' Clamps Temperature_degR into the window for the phase at this pressure and returns True
    ''' whether or not a clamp happened. For Liquid_Phase the window runs from freezing to boiling
    ''' point, for other phases from boiling point to the EOS maximum, each pulled inward by
    ''' TemperatureLimitBuffer. Negative phases and saturated states return False and leave the
    ''' temperature unchanged. Example: a liquid whose boiling point is 672 R at 700 R becomes
    ''' 671.99999 R.
    ''' </summary>
    Friend Function TempBeyondLimits(ByVal Pressure_psia As Double, ByRef Temperature_degR As Double, ByVal Quality As Double,
                             ByVal Phase As Integer, Optional ByRef zm() As Double = Nothing) As Boolean

        'check if norm temperature value is beyond the range for 
        '  a) a pure fluid at fluid pressure

        Dim TempMax As Double
        Dim TempMin As Double

        If Phase < 0 Then ' invalid phase selection - return without processing (GetMessage(530) : "REFPROP invalid state point")
            Return False
        ElseIf Phase = 0 And (Quality = -998 Or Quality = 0) Then 'Liquid at Saturation
            Return False
        ElseIf Phase = 1 And (Quality = 998 Or Quality = 1) Then 'Vapor at Saturation
            Return False
        Else
            ' Both bounds shift inward by the buffer, so a clamped temperature lies strictly
            ' inside the phase window.
            TempMax = GetMaxTemp_FromPandPhase(Pressure_psia, zm, Phase) - TemperatureLimitBuffer
            TempMin = GetMinTemp_FromPandPhase(Pressure_psia, zm, Phase) + TemperatureLimitBuffer
            ' If TempMin ends up above TempMax, a temperature at or above TempMax is caught by the
            ' first Case and set to TempMax.
            Select Case Temperature_degR
                Case Is >= TempMax
                    Temperature_degR = TempMax
                Case Is <= TempMin
                    Temperature_degR = TempMin
            End Select
            Return True
        End If

    End Function

    ''' <summary>
    ''' This returns the vapor pressure of the refprop fluid at the given temperature
    ''' </summary>
    ''' <param name="Temperature_degR"></param>
    ''' <param name="zm"></param>
    ''' <returns></returns>
    Friend Function GetVaporPressure_FromT(ByVal Temperature_degR As Double, ByRef zm() As Double) As Double

        ' Nothing falls back to the shared CompositionArray; because zm is ByRef, the caller's
        ' variable is set to that shared array too.
        If zm Is Nothing Then zm = CompositionArray

        Dim Vapor_Pressure_psia As Double
        Dim HerrMessage As String
        Dim FluidString As String = "".PadLeft(10000)
        Dim InputString As String
        Dim Symbolstring As String
        Dim HUnits As String 'output string of units
        Dim Ierr As Integer  'Error number
        Dim IFlag As Integer
        Dim IMass As Integer
        Dim Inputs As Integer  'unit system number
        Dim IIP As Integer
        Dim X() As Double  'the output values
        Dim SecondInput As Double
        Dim xliq() As Double  'Composition of coexisting liquid phase
        Dim xvap() As Double  'Composition of coexisting vapor phase
        Dim x3() As Double
        Dim TX As Double
        Dim Tk As Double

        ' The inputs are the temperature and a mass-basis quality of 0 from SecondInput, so the
        ' pressure returned is that of the saturated state at quality 0.
        InputString = "TQMASS"
        InputString &= "".PadLeft(255 - InputString.Length)
        Symbolstring = "P"
        Symbolstring &= "".PadLeft(255 - Symbolstring.Length)
        Inputs = 2
        IMass = 0
        IFlag = 0
        SecondInput = 0
        ReDim X(200)
        HUnits = "".PadLeft(255)
        IIP = 0
        ReDim xliq(20)
        ReDim xvap(20)
        ReDim x3(20)
        TX = 0
        Ierr = 0  'call REFPROP
        HerrMessage = "".PadLeft(255)
        ' The DLL works in kelvin, so the degrees-R input is converted first.
        Tk = ConvertTemperature(Temperature_degR, "deg. R", "deg. K")

        ' X(1) is passed as the start of the output buffer, so the result is read from X(1); Ierr
        ' is not consulted, so the value is returned as the DLL left it.
        REFPROPdll(FluidString, InputString, Symbolstring, Inputs, IMass, IFlag, Tk, SecondInput, zm(0), X(1), HUnits, IIP, xliq(1), xvap(1), x3(1), TX, Ierr, HerrMessage, 10000, 255, 255, 255, 255)

        ' Example: X(1) = 0.101325 gives 0.101325 × 145.0377 ≈ 14.696.
        Vapor_Pressure_psia = X(1) * 145.0377

        Return Vapor_Pressure_psia

    End Function

    ''' <summary>
    ''' Finds temperature from pressure and enthalpy with a "PH" call. When FluidPhase is 1, TX is
    ''' not 998 and the result is at or below the TSATPdll saturation temperature, the result is
    ''' replaced by a quadratic fit of temperature against enthalpy built just above saturation. The
    ''' kelvin result of either path is converted to degrees R before returning.
    ''' </summary>
    Friend Function GetT_FromPh(ByVal Pressure_psia As Double, ByVal Enthalpy_btuPerLbm As Double, ByRef zm() As Double, Optional FluidPhase As Integer = -1) As Double

        If zm Is Nothing Then zm = CompositionArray

        Dim Enth_J_Per_Mol As Double
        Dim DeltaH As Double
        Dim Temperature_K As Double
        Dim HerrMessage As String
        Dim FluidString As String = "".PadLeft(10000)
        Dim InputString As String
        Dim Symbolstring As String
        Dim HUnits As String 'output string of units
        Dim Ierr As Integer  'Error number
        Dim IFlag As Integer
        Dim IMass As Integer
        Dim Inputs As Integer  'unit system number
        Dim IIP As Integer
        Dim X() As Double  'the output values
        Dim PresSat_MPa As Double
        Dim Pres_MPa As Double
        Dim TX As Double
        Dim PresSat_psia As Double
        Dim TempSat_K As Double
        Dim CalculatedTemp_K As Double
        Dim xliq() As Double  'Composition of coexisting liquid phase
        Dim xvap() As Double  'Composition of coexisting vapor phase
        Dim x3() As Double
        Dim Index1 As Integer
        Dim TempArray1() As Double
        Dim TempArray2() As Double

        InputString = "PH"
        InputString &= "".PadLeft(255 - InputString.Length)
        Symbolstring = "T"
        Symbolstring &= "".PadLeft(255 - Symbolstring.Length)
        Inputs = 2
        IMass = 0
        IFlag = 0
        ReDim X(200)
        HUnits = "".PadLeft(255)
        IIP = 0
        ReDim xliq(20)
        ReDim xvap(20)
        ReDim x3(20)
        TX = 0
        Ierr = 0  'call REFPROP
        HerrMessage = "".PadLeft(255)

        ' Pressure goes to MPa for the PH call, and TSATPdll receives that value times 1000.
        Pres_MPa = Pressure_psia / 145.0377
        PresSat_MPa = Pres_MPa * 1000
        ' 0.4299225400442615 is 1000 times the enthalpy factor in ConvertRefPropToSolverUnits,
        ' applied here without the molar-mass step.
        Enth_J_Per_Mol = Enthalpy_btuPerLbm / 0.4299225400442615

        ' Unlike most callers in this module, the output buffer starts at X(0), so the result is
        ' read from X(0).
        REFPROPdll(FluidString, InputString, Symbolstring, Inputs, IMass, IFlag, Pres_MPa, Enth_J_Per_Mol, zm(0), X(0), HUnits, IIP, xliq(0), xvap(0), x3(0), TX, Ierr, HerrMessage, 10000, 255, 255, 255, 255)
        CalculatedTemp_K = X(0)
        'Pure Saturation terms from REFPROP
        TSATPdll(PresSat_MPa, zm(0), TempSat_K, Ierr, HerrMessage, 255)

        If TX <> 998 And FluidPhase = 1 And CalculatedTemp_K <= TempSat_K Then
            'In a compressed liquid state with an H value calculated from a temp below saturation
            'Refine
            InputString = "PT" & "".PadLeft(253)
            Symbolstring = "H" & "".PadLeft(254)
            TempSat_K = TempSat_K + TemperatureLimitBuffer

            ' Asks for enthalpy at this pressure and at the saturation temperature plus
            ' TemperatureLimitBuffer; the result lands in PresSat_psia, which from here on holds
            ' that enthalpy.
            REFPROPdll(FluidString, InputString, Symbolstring, Inputs, IMass, IFlag, Pres_MPa, TempSat_K, zm(0), X(0), HUnits, IIP, xliq(0), xvap(0), x3(0), TX, Ierr, HerrMessage, 10000, 255, 255, 255, 255)
            'Outputs
            PresSat_psia = X(0)

            'Revert to original method with an H input
            InputString = "PH" & "".PadLeft(253)
            Symbolstring = "T" & "".PadLeft(254)

            ' The enthalpy step is |h_sat - h| clamped to 10..50. Example: h_sat 400 and h 380
            ' give a step of 20, so samples are 400, 420 and 440; h_sat 400 and h 397 give the
            ' minimum step of 10.
            DeltaH = Math.Max(Math.Abs(PresSat_psia - Enth_J_Per_Mol), 10)
            DeltaH = Math.Min(DeltaH, 50)

            ReDim TempArray1(3)
            ReDim TempArray2(3)

            ' Each sample enthalpy is turned back into a temperature with the PH call, giving
            ' three (h, T) points; Interpolate_Quadratic evaluates them at the requested enthalpy,
            ' extrapolating when it lies below the samples. The result overwrites X(0) so the
            ' final conversion serves both paths.
            For Index1 = 1 To 3
                TempArray1(Index1) = PresSat_psia + (Index1 - 1) * DeltaH
                REFPROPdll(FluidString, InputString, Symbolstring, Inputs, IMass, IFlag, Pres_MPa, TempArray1(Index1), zm(0), X(0), HUnits, IIP, xliq(0), xvap(0), x3(0), TX, Ierr, HerrMessage, 10000, 255, 255, 255, 255)
                TempArray2(Index1) = X(0)
            Next Index1

            'Interpolate the Enthalpy value
            X(0) = CommonNumbers.Interpolate_Quadratic(Enth_J_Per_Mol, TempArray1(1), TempArray1(2), TempArray1(3), TempArray2(1), TempArray2(2), TempArray2(3))

        End If

        Temperature_K = ConvertTemperature(X(0), "deg. K", "deg. R")

        Return Temperature_K

    End Function

    ''' <summary>
    ''' Converts pressure and a lb/ft3 density into DLL inputs, asks REFPROPdll for the requested
    ''' code with a "PD" call, and converts the raw output with ConvertRefPropToSolverUnits.
    ''' Properties without a case there return 0, the initial value of GetPropPD.
    ''' </summary>
    Friend Function GetProperty_FromPD(ByVal PropertyRequested As PropStringIndexPair, ByVal Pressure_psia As Double, ByVal Density_lbmft3 As Double, ByRef zm() As Double, FluidPhase As Integer) As Double

        If zm Is Nothing Then zm = CompositionArray

        Dim Den_Mol_per_cu_m As Double
        Dim GetPropPD As Double
        Dim HerrMessage As String
        Dim FluidString As String = "".PadLeft(10000)
        Dim InputString As String
        Dim Symbolstring As String
        Dim HUnits As String 'output string of units
        Dim Ierr As Integer  'Error number
        Dim IFlag As Integer
        Dim IMass As Integer
        Dim IIP As Integer
        Dim Inputs As Integer  'unit system number
        Dim MolecularWeight As Double
        Dim X() As Double  'the output values
        Dim PresSat_MPa As Double
        Dim Pres_MPa As Double
        Dim TX As Double
        Dim xliq() As Double  'Composition of coexisting liquid phase
        Dim xvap() As Double  'Composition of coexisting vapor phase
        Dim x3() As Double

        InputString = "PD"
        InputString &= "".PadLeft(255 - InputString.Length)
        Symbolstring = PropertyRequested.PropertyString
        Symbolstring &= "".PadLeft(255 - Symbolstring.Length)
        ' Inputs is 0 here, where the other string-based calls pass 2; the pressure sent is the
        ' MPa value times 1000.
        Inputs = 0
        IMass = 0
        IFlag = 0
        ReDim X(200)
        HUnits = "".PadLeft(255)
        IIP = 0
        ReDim xliq(20)
        ReDim xvap(20)
        ReDim x3(20)
        TX = 0
        Ierr = 0  'call REFPROP
        HerrMessage = "".PadLeft(255)
        Pres_MPa = Pressure_psia / 145.0377
        PresSat_MPa = Pres_MPa * 1000

        ' The molar mass is needed twice: to turn the incoming density into DLL units and to
        ' convert the output.
        WMOLdll(zm(0), MolecularWeight) 'Calculate the molecular weight of the fluid for conversion below

        ' The inverse of the density case in ConvertRefPropToSolverUnits: 62.42 lb/ft3 with a
        ' molar mass of 18.015 gives 62.42 / (18.015 × 0.06242797) ≈ 55.5.
        Den_Mol_per_cu_m = Density_lbmft3 / (MolecularWeight * 0.06242796548856326)

        REFPROPdll(FluidString, InputString, Symbolstring, Inputs, IMass, IFlag, PresSat_MPa, Den_Mol_per_cu_m, zm(0), X(0), HUnits, IIP, xliq(0), xvap(0), x3(0), TX, Ierr, HerrMessage, 10000, 255, 255, 255, 255)

        ConvertRefPropToSolverUnits(PropertyRequested, X(0), GetPropPD, zm, MolecularWeight)

        Return GetPropPD

    End Function

    ''' <summary>
    ''' Divides 1.9858532979618 by the molar mass WMOLdll reports for zm; a molar mass of 28.96
    ''' gives about 0.06857. zm must not be Nothing, since there is no fallback here.
    ''' </summary>
    Friend Function GetR_FromComposition(ByRef zm() As Double) As Double
        Dim Mw As Double
        Dim R As Double

        Call WMOLdll(zm(0), Mw)

        R = 1.9858532979618 / Mw

        Return R

    End Function

    ''' <summary>
    ''' Returns a property at pressure and temperature for the requested phase. For liquid and vapor
    ''' it first gets the saturation temperature; a liquid above it or a vapor below it is answered
    ''' by GetExtrapolatedProperty_FromPT, or directly by the saturation temperature when that is
    ''' what was asked, and the function returns early. Otherwise TPRHOdll gives the molar density:
    ''' density is converted directly, and any other property comes from ALLPROPS0dll at that
    ''' temperature and density. zm has no Nothing fallback here.
    ''' </summary>
    Friend Function GetProperty_FromPT(ByVal PropertyRequested As PropStringIndexPair, ByVal Pressure_psia As Double, ByVal Temperature_degR As Double,
                                       ByRef zm() As Double, ByVal FluidPhase As Integer) As Double

        Dim GetPropPT As Double
        Dim DensMoleculec As Double
        Dim z As Double
        Dim SatTemp_K As Double
        Dim HerrMessage As String 'error message string
        Dim f(20) As Integer
        Dim Ierr As Integer  'Error number
        Dim ErrorValue As Integer
        Dim Itype As Integer
        Dim ihloc As Integer = 1
        Dim Outpt(200) As Double
        Dim SolverPressure_kPa As Double
        Dim PresMPa As Double
        Dim TempK As Double

        Ierr = 0
        HerrMessage = "".PadLeft(255)
        ErrorValue = 0

        PresMPa = Pressure_psia / 145.0377
        ' This MPa-times-1000 value is what TSATPdll and TPRHOdll receive below.
        SolverPressure_kPa = PresMPa * 1000

        TempK = ConvertTemperature(Temperature_degR, "deg. R", "deg. K")

        'Molecular weight of the refprop mixture required to convert density
        WMOLdll(zm(0), z)

        'First determine what phase is appropriate
        f(0) = PropertyRequested.PropertyIndex

        '9-6-2016 use REFPROP's definition of phase
        Select Case FluidPhase
            Case Selected_Phases.Liquid_Phase
                Itype = 1
                'Calculate sat props
                TSATPdll(SolverPressure_kPa, zm(0), SatTemp_K, Ierr, HerrMessage, 255)
                ' Example: where saturation is 373.15 K, a liquid at 380 K takes this branch and
                ' is never evaluated directly.
                If TempK > SatTemp_K Then 'the liquid is above its saturation temperature
                    If PropertyRequested.PropertyIndex = DynamicPropertyEnum.SaturationTemperature.PropertyIndex Then
                        ConvertRefPropToSolverUnits(PropertyRequested, SatTemp_K, GetPropPT, zm, z)
                    Else
                        ' PresMPa is passed in MPa; the extrapolator applies the same times-1000
                        ' scaling itself.
                        Outpt(0) = GetExtrapolatedProperty_FromPT(PropertyRequested, PresMPa, TempK, SatTemp_K, zm, FluidPhase)
                        ConvertRefPropToSolverUnits(PropertyRequested, Outpt(0), GetPropPT, zm, z)
                    End If
                    Return GetPropPT
                End If
            Case Selected_Phases.Vapor_Phase
                Itype = 2
                'Calculate sat props
                TSATPdll(SolverPressure_kPa, zm(0), SatTemp_K, Ierr, HerrMessage, 255)
                ' Mirror of the liquid case: a vapor colder than saturation is extrapolated from
                ' the vapor side.
                If TempK < SatTemp_K Then 'the vapor is below its saturation temperature
                    If PropertyRequested.PropertyIndex = DynamicPropertyEnum.SaturationTemperature.PropertyIndex Then
                        ConvertRefPropToSolverUnits(PropertyRequested, SatTemp_K, GetPropPT, zm, z)
                    Else
                        Outpt(0) = GetExtrapolatedProperty_FromPT(PropertyRequested, PresMPa, TempK, SatTemp_K, zm, FluidPhase)
                        ConvertRefPropToSolverUnits(PropertyRequested, Outpt(0), GetPropPT, zm, z)
                    End If
                    Return GetPropPT
                End If
            Case Else
                ' No saturation call is made for other phases, so SatTemp_K stays 0 and a
                ' SaturationTemperature request returns 0.
                Itype = 0
        End Select

        TPRHOdll(TempK, SolverPressure_kPa, zm(0), Itype, 0, DensMoleculec, Ierr, HerrMessage, 255)

        If PropertyRequested.PropertyIndex = DynamicPropertyEnum.Density.PropertyIndex Then
            ' Same mol/L-to-lb/ft3 factor as ConvertRefPropToSolverUnits, with z holding the molar
            ' mass from WMOLdll.
            GetPropPT = DensMoleculec * z * 0.06242796548856326
        ElseIf PropertyRequested.PropertyIndex = DynamicPropertyEnum.SaturationTemperature.PropertyIndex Then
            ConvertRefPropToSolverUnits(PropertyRequested, SatTemp_K, GetPropPT, zm, z)
        Else
            ' ihloc = 1 and f(0) ask ALLPROPS0dll for the single requested index at this
            ' temperature and density.
            ALLPROPS0dll(ihloc, f(0), ErrorValue, TempK, DensMoleculec, zm(0), Outpt(0), Ierr, HerrMessage, 255)
            ConvertRefPropToSolverUnits(PropertyRequested, Outpt(0), GetPropPT, zm, z)
        End If

        Return GetPropPT

    End Function

    ''' <summary>
    ''' Fits a quadratic through three property values sampled inside the requested phase, starting
    ''' just past saturation and stepping away from it, and evaluates it at Temperature_K, which
    ''' lies on the other side of saturation. The step is the gap to saturation clamped to 1..20 K,
    ''' negative for liquids so samples move to colder states. Density is returned in the DLL's
    ''' molar units, and callers convert it.
    ''' </summary>
    Friend Function GetExtrapolatedProperty_FromPT(ByVal PropertyRequested As PropStringIndexPair, ByVal Pressure_MPa As Double, ByVal Temperature_K As Double, ByVal SatTemperature_K As Double, ByRef zm() As Double, ByVal FluidPhase As Integer) As Double

        Const BlockSizeLimitForExtrapolations As Integer = 20

        Dim DensMoleculec As Double
        Dim GetExtrapPropPT As Double
        Dim HerrMessage As String 'error message string
        Dim f(20) As Integer
        Dim Ierr As Integer  'Error number
        Dim ErrorValue As Integer
        Dim Itype As Integer
        Dim Z As Double
        Dim ihloc As Integer = 1
        Dim Outpt(200) As Double
        Dim PresMPa As Double
        Dim DeltaT As Double
        Dim TempValueK As Double(), PropertyValue As Double()
        Dim Index1 As Integer

        HerrMessage = "".PadLeft(255)
        Ierr = 0
        ErrorValue = 0
        ReDim TempValueK(0 To 3)
        ReDim PropertyValue(0 To 3)

        ' The MPa argument is multiplied by 1000 here, the same scaling GetProperty_FromPT applies
        ' before its own DLL calls.
        PresMPa = Pressure_MPa * 1000

        'Molecular weight of the refprop mixture required to convert density
        WMOLdll(zm(0), Z)

        'First determine what phase is appropriate
        f(0) = PropertyRequested.PropertyIndex

        '9-6-2016 use REFPROP's definition of phase
        Select Case FluidPhase
            Case Selected_Phases.Liquid_Phase
                Itype = 1
                ' Example: saturation 373.15 K and requested 380 K give a gap of 6.85, so samples
                ' are at 373.14999, 366.29999 and 359.44999 K.
                DeltaT = Math.Max(Temperature_K - SatTemperature_K, 1)
                DeltaT = -Math.Min(DeltaT, BlockSizeLimitForExtrapolations)
                SatTemperature_K = SatTemperature_K - TemperatureLimitBuffer
            Case Selected_Phases.Vapor_Phase
                Itype = 2
                ' Example: saturation 373.15 K and requested 340 K give a gap of 33.15, capped at
                ' 20, so samples are at 373.15001, 393.15001 and 413.15001 K.
                DeltaT = Math.Max(SatTemperature_K - Temperature_K, 1)
                DeltaT = Math.Min(DeltaT, BlockSizeLimitForExtrapolations)
                SatTemperature_K = SatTemperature_K + TemperatureLimitBuffer
            Case Else
                Itype = 0
                ' Any other phase steps upward by 20 K from the unshifted saturation temperature.
                DeltaT = BlockSizeLimitForExtrapolations
        End Select

        For Index1 = 1 To 3
            TempValueK(Index1) = SatTemperature_K + (Index1 - 1) * DeltaT
            If PropertyRequested.PropertyIndex = DynamicPropertyEnum.Density.PropertyIndex Then
                TPRHOdll(TempValueK(Index1), PresMPa, zm(0), Itype, 0, PropertyValue(Index1), Ierr, HerrMessage, 255)
            Else
                TPRHOdll(TempValueK(Index1), PresMPa, zm(0), Itype, 0, DensMoleculec, Ierr, HerrMessage, 255)
                ' DENSITY UNITS:  REFPROP Mol/L, GASP Lb/Cu.Ft.
                ALLPROPS0dll(ihloc, f(0), ErrorValue, TempValueK(Index1), DensMoleculec, zm(0), Outpt(0), Ierr, HerrMessage, 255)
                PropertyValue(Index1) = Outpt(0)
            End If
        Next Index1

        ' The requested temperature lies outside the three samples, so the quadratic is
        ' extrapolated rather than interpolated.
        GetExtrapPropPT = CommonNumbers.Interpolate_Quadratic(Temperature_K, TempValueK(1), TempValueK(2), TempValueK(3), PropertyValue(1), PropertyValue(2), PropertyValue(3))

        Return GetExtrapPropPT

    End Function

    ''' <summary>
    ''' Picks the conversion by matching PropertyRequested.PropertyIndex against
    ''' DynamicPropertyEnum, so InitializePropertyEnum must have run; if two properties share an
    ''' index, the first Case listed wins. Properties with no case, such as specific volume, the
    ''' qualities and saturated vapor pressure, leave SolverValue unchanged. Energy, entropy,
    ''' heat-capacity and R values are divided by MolecularWeight_g_mol, so a zero molar mass yields
    ''' infinity or NaN.
    ''' </summary>
    Friend Sub ConvertRefPropToSolverUnits(ByVal PropertyRequested As PropStringIndexPair, ByVal RefPropValue As Double, ByRef SolverValue As Double, ByVal zm() As Double, ByVal MolecularWeight_g_mol As Double)
        'change Thermal conductivity from refprop output from W/m-K to solver units btu/hr-ft-degR
        'change  Bulk mod from kPa to psia
        'change Cp from refprop's j/mol-K to solvers btu/lb-degR
        'change Cv from refprop's j/mol-K to solvers btu/lb-degR
        'change Density from mol/liter to solver's lb/ft^3
        'change Enthalpy from refprop's j/mol to solvers btu/lbm
        'change Entropy from refprop's j/mol-K to solvers btu/lb-degR
        'change Sonic velocity from refprop's m/sec to solvers ft/sec
        'change Viscosity from uPa-s to solver's Lb/Ft-sec
        'change SatTemp from K to R

        With DynamicPropertyEnum
            Select Case PropertyRequested.PropertyIndex
                Case .ThermalConductivity.PropertyIndex
                    SolverValue = RefPropValue * UNITS.Convert_To_Btu_p_hr_ft_R("W/m-K")
                Case .BulkModulus.PropertyIndex
                    ' Example: 100 kPa becomes 14.50377.
                    SolverValue = RefPropValue * 0.1450377 'convert kPa to psi
                Case .BETA.PropertyIndex
                    ' Example: 0.0036 per kelvin becomes 0.002 per degree R.
                    SolverValue = RefPropValue / 1.8 'convert K to R
                Case .Cp.PropertyIndex 'units j/mol-K to btu/lbm-degR
                    ' Example: 75.3 with a molar mass of 18.015 gives 75.3 / 18.015 × 1000 ×
                    ' 0.000238846 ≈ 0.998.
                    SolverValue = RefPropValue / MolecularWeight_g_mol * 1000 * 0.00023884585558014526
                Case .Cv.PropertyIndex 'units j/mol-K to btu/lbm-degR
                    SolverValue = RefPropValue / MolecularWeight_g_mol * 1000 * 0.00023884585558014526
                Case .Density.PropertyIndex
                    ' Example: 55.5 mol/L with a molar mass of 18.015 is 999.8, times 0.0624280 ≈
                    ' 62.42 lb/ft3.
                    SolverValue = RefPropValue * MolecularWeight_g_mol * 0.06242796548856326 'convert mol/liter to lb/ft^3
                Case .Enthalpy.PropertyIndex
                    ' Same molar-mass step as Cp with the enthalpy factor: 40000 with a molar mass
                    ' of 18.015 gives about 954.6.
                    SolverValue = RefPropValue / MolecularWeight_g_mol * 1000 * 0.0004299225400442615
                Case .Entropy.PropertyIndex
                    SolverValue = RefPropValue / MolecularWeight_g_mol * 1000 * 0.00023884585558014526 '(Converts from J/mol-k to Btu/lbm-R Then to Btu/lb-R)
                Case .Gamma.PropertyIndex
                    SolverValue = RefPropValue
                Case .InternalEnergy.PropertyIndex
                    SolverValue = RefPropValue / MolecularWeight_g_mol * 1000 * 0.0004299225400442615
                Case .SonicVelocity.PropertyIndex
                    ' Example: 343 m/s becomes about 1125.3 ft/s.
                    SolverValue = RefPropValue * 3.28084
                Case .Viscosity.PropertyIndex
                    ' Example: 1000 µPa·s is 0.001 Pa·s, which becomes about 0.000672 lb/ft-s.
                    SolverValue = RefPropValue / 1000000.0 * 0.6719690688969898
                Case .Z.PropertyIndex
                    SolverValue = RefPropValue
                Case .R.PropertyIndex
                    ' R is converted from J/mol-K to Btu/lbm-°R in the same way as Cp.
                    SolverValue = RefPropValue / MolecularWeight_g_mol * 1000 * 0.00023884585558014526
                Case .SaturationTemperature.PropertyIndex
                    ' Example: 373.15 K becomes 671.67 R.
                    SolverValue = RefPropValue * 1.8
                Case .Temperature.PropertyIndex
                    SolverValue = RefPropValue * 1.8
                Case .Pressure.PropertyIndex
                    ' MPa to psi; GetEOSMaxP and GetEOSMinP route their results through this case.
                    SolverValue = RefPropValue * 145.0377
            End Select
        End With

    End Sub

    ''' <summary>
    ''' Gets the saturation temperature at quality 0 from a "PQMASS" call. If the call reports a
    ''' positive error and the pressure exceeds the critical pressure from a "PCRIT" query, it
    ''' retries at 99% of critical pressure. Example: critical pressure 22.064 MPa and a request at
    ''' 25 MPa retry at 21.843 MPa.
    ''' </summary>
    Friend Function GetBoilingPointT_FromP(ByVal Pressure_psia As Double, ByRef zm() As Double) As Double

        'Returns boiling point of pure fluid at specified pressure

        If zm Is Nothing Then zm = CompositionArray

        Dim Temp_degR As Double
        Dim HerrMessage As String
        Dim FluidString As String = "".PadLeft(10000)
        Dim InputString As String
        Dim Symbolstring As String
        Dim HUnits As String 'output string of units
        Dim Ierr As Integer  'Error number
        Dim IFlag As Integer
        Dim IMass As Integer
        Dim Inputs As Integer  'unit system number
        Dim IIP As Integer
        Dim X() As Double  'the output values
        Dim Pres_MPa As Double
        Dim SecondInput As Double
        Dim TX As Double
        Dim xliq() As Double  'Composition of coexisting liquid phase
        Dim xvap() As Double  'Composition of coexisting vapor phase
        Dim x3() As Double

        InputString = "PQMASS"
        InputString &= "".PadLeft(255 - InputString.Length)
        Symbolstring = "T"
        Symbolstring &= "".PadLeft(255 - Symbolstring.Length)
        Inputs = 2
        IMass = 0
        IFlag = 0
        SecondInput = 0
        ReDim X(200)
        HUnits = "".PadLeft(255)
        IIP = 0
        ReDim xliq(20)
        ReDim xvap(20)
        ReDim x3(20)
        TX = 0
        Ierr = 0  'call REFPROP
        HerrMessage = "".PadLeft(255)

        Pres_MPa = Pressure_psia / 145.0377

        ' SecondInput supplies the quality of 0, and the result is read from X(1).
        REFPROPdll(FluidString, InputString, Symbolstring, Inputs, IMass, IFlag, Pres_MPa, SecondInput, zm(0), X(1), HUnits, IIP, xliq(1), xvap(1), x3(1), TX, Ierr, HerrMessage, 10000, 255, 255, 255, 255)

        If Ierr > 0 Then
            Symbolstring = "PC"
            Symbolstring &= "".PadLeft(255 - Symbolstring.Length)
            InputString = "PCRIT"
            InputString &= "".PadLeft(255 - InputString.Length)
            ' The critical-pressure query takes 0 as its first input and overwrites X(1) with the
            ' critical pressure.
            REFPROPdll(FluidString, InputString, Symbolstring, Inputs, IMass, IFlag, 0, SecondInput, zm(0), X(1), HUnits, IIP, xliq(1), xvap(1), x3(1), TX, Ierr, HerrMessage, 10000, 255, 255, 255, 255)
            'X(1) now contains the desired critical Pressure value.
            If Pres_MPa > X(1) Then
                InputString = "PQMASS"
                InputString &= "".PadLeft(255 - InputString.Length)
                Symbolstring = "T"
                Symbolstring &= "".PadLeft(255 - Symbolstring.Length)
                Pres_MPa = X(1) * 0.99

                REFPROPdll(FluidString, InputString, Symbolstring, Inputs, IMass, IFlag, Pres_MPa, SecondInput, zm(0), X(1), HUnits, IIP, xliq(1), xvap(1), x3(1), TX, Ierr, HerrMessage, 10000, 255, 255, 255, 255)
                'X(1) now contains the desired boiling point value.
            End If
        End If

        Temp_degR = ConvertTemperature(X(1), "deg. K", "")

        Return Temp_degR

    End Function

    ''' <summary>
    ''' Asks REFPROPdll for the temperature output of the "EOSMAX" query, passing the pressure in
    ''' MPa as the first input, and returns it through ConvertTemperature from kelvin.
    ''' GetMaxTemp_FromPandPhase uses this as the upper temperature bound for non-liquid phases.
    ''' </summary>
    Friend Function GetEOSMaxT_FromP(ByVal Pressure_psia As Double, ByRef zm() As Double) As Double

        'Returns temperature of pure fluid at specified pressure

        If zm Is Nothing Then zm = CompositionArray

        Dim Temp_degR As Double
        Dim HerrMessage As String
        Dim FluidString As String = "".PadLeft(10000)
        Dim InputString As String
        Dim Symbolstring As String
        Dim HUnits As String 'output string of units
        Dim Ierr As Integer  'Error number
        Dim IFlag As Integer
        Dim IMass As Integer
        Dim Inputs As Integer  'unit system number
        Dim IIP As Integer
        Dim X() As Double  'the output values
        Dim Pres_MPa As Double
        Dim SecondInput As Double
        Dim TX As Double
        Dim xliq() As Double  'Composition of coexisting liquid phase
        Dim xvap() As Double  'Composition of coexisting vapor phase
        Dim x3() As Double

        InputString = "EOSMAX"
        InputString &= "".PadLeft(255 - InputString.Length)
        Symbolstring = "T"
        Symbolstring &= "".PadLeft(255 - Symbolstring.Length)
        Inputs = 2
        IMass = 0
        IFlag = 0
        SecondInput = 0
        ReDim X(200)
        HUnits = "".PadLeft(255)
        IIP = 0
        ReDim xliq(20)
        ReDim xvap(20)
        ReDim x3(20)
        TX = 0
        Ierr = 0  'call REFPROP
        HerrMessage = "".PadLeft(255)

        Pres_MPa = Pressure_psia / 145.0377

        REFPROPdll(FluidString, InputString, Symbolstring, Inputs, IMass, IFlag, Pres_MPa, SecondInput, zm(0), X(1), HUnits, IIP, xliq(1), xvap(1), x3(1), TX, Ierr, HerrMessage, 10000, 255, 255, 255, 255)

        Temp_degR = ConvertTemperature(X(1), "deg. K", "")

        Return Temp_degR

    End Function

    ''' <summary>
    ''' Returns the pressure output of the "EOSMAX" query, converted through the Pressure case of
    ''' ConvertRefPropToSolverUnits. The first input is fixed at 1 and does not depend on the
    ''' caller. Example: an output of 100 becomes 14503.77.
    ''' </summary>
    Friend Function GetEOSMaxP(ByRef zm() As Double) As Double

        'Returns maximum pressure of pure fluid

        If zm Is Nothing Then zm = CompositionArray

        Dim Pres_psia As Double
        Dim HerrMessage As String
        Dim FluidString As String = "".PadLeft(10000)
        Dim InputString As String
        Dim Symbolstring As String
        Dim HUnits As String 'output string of units
        Dim Ierr As Integer  'Error number
        Dim IFlag As Integer
        Dim IMass As Integer
        Dim zmole As Double
        Dim Inputs As Integer  'unit system number
        Dim IIP As Integer
        Dim MolWeight As Double
        Dim X() As Double  'the output values
        Dim SecondInput As Double
        Dim TX As Double
        Dim xliq() As Double  'Composition of coexisting liquid phase
        Dim xvap() As Double  'Composition of coexisting vapor phase
        Dim x3() As Double

        InputString = "EOSMAX"
        InputString &= "".PadLeft(255 - InputString.Length)
        Symbolstring = "P"
        Symbolstring &= "".PadLeft(255 - Symbolstring.Length)
        Inputs = 2
        IMass = 0
        IFlag = 0
        SecondInput = 0
        ReDim X(200)
        HUnits = "".PadLeft(255)
        IIP = 0
        ReDim xliq(20)
        ReDim xvap(20)
        ReDim x3(20)
        TX = 0
        Ierr = 0  'call REFPROP
        HerrMessage = "".PadLeft(255)

        zmole = 1

        REFPROPdll(FluidString, InputString, Symbolstring, Inputs, IMass, IFlag, zmole, SecondInput, zm(0), X(1), HUnits, IIP, xliq(1), xvap(1), x3(1), TX, Ierr, HerrMessage, 10000, 255, 255, 255, 255)

        WMOLdll(zm(0), MolWeight)
        ConvertRefPropToSolverUnits(DynamicPropertyEnum.Pressure, X(1), Pres_psia, zm, MolWeight)
        Return Pres_psia

    End Function

    ''' <summary>
    ''' Mirror of GetEOSMaxP using the "EOSMIN" query, returning the lower pressure bound through
    ''' the same Pressure conversion.
    ''' </summary>
    Friend Function GetEOSMinP(ByRef zm() As Double) As Double

        'Returns minimum pressure of pure fluid

        If zm Is Nothing Then zm = CompositionArray

        Dim Pres_psia As Double
        Dim HerrMessage As String
        Dim FluidString As String = "".PadLeft(10000)
        Dim InputString As String
        Dim Symbolstring As String
        Dim HUnits As String 'output string of units
        Dim Ierr As Integer  'Error number
        Dim IFlag As Integer
        Dim IMass As Integer
        Dim zmole As Double
        Dim Inputs As Integer  'unit system number
        Dim IIP As Integer
        Dim MolWeight As Double
        Dim X() As Double  'the output values
        Dim SecondInput As Double
        Dim TX As Double
        Dim xliq() As Double  'Composition of coexisting liquid phase
        Dim xvap() As Double  'Composition of coexisting vapor phase
        Dim x3() As Double

        InputString = "EOSMIN"
        InputString &= "".PadLeft(255 - InputString.Length)
        Symbolstring = "P"
        Symbolstring &= "".PadLeft(255 - Symbolstring.Length)
        Inputs = 2
        IMass = 0
        IFlag = 0
        SecondInput = 0
        ReDim X(200)
        HUnits = "".PadLeft(255)
        IIP = 0
        ReDim xliq(20)
        ReDim xvap(20)
        ReDim x3(20)
        TX = 0
        Ierr = 0  'call REFPROP
        HerrMessage = "".PadLeft(255)

        zmole = 1

        REFPROPdll(FluidString, InputString, Symbolstring, Inputs, IMass, IFlag, zmole, SecondInput, zm(0), X(1), HUnits, IIP, xliq(1), xvap(1), x3(1), TX, Ierr, HerrMessage, 10000, 255, 255, 255, 255)

        WMOLdll(zm(0), MolWeight)
        ConvertRefPropToSolverUnits(DynamicPropertyEnum.Pressure, X(1), Pres_psia, zm, MolWeight)

        Return Pres_psia

    End Function

    ''' <summary>
    ''' Gets the melting-line temperature at the pressure from a "PMELT" call. Any nonzero Ierr, not
    ''' just a positive one as in GetBoilingPointT_FromP, triggers a critical-pressure check, and
    ''' above it the call is retried at 90% of critical pressure. Converted results below zero are
    ''' returned as 0.
    ''' </summary>
    Friend Function GetFreezingPointT_FromP(ByVal Pressure_psia As Double, ByRef zm() As Double) As Double

        'Returns freezing point of pure fluid at specified pressure

        If zm Is Nothing Then zm = CompositionArray

        Dim Temp_degR As Double
        Dim HerrMessage As String
        Dim FluidString As String = "".PadLeft(10000)
        Dim InputString As String
        Dim Symbolstring As String
        Dim HUnits As String 'output string of units
        Dim Ierr As Integer  'Error number
        Dim IFlag As Integer
        Dim IMass As Integer
        Dim Inputs As Integer  'unit system number
        Dim IIP As Integer
        Dim Tk As Double 'Temperature in degrees Kelvin
        Dim X() As Double  'the output values
        Dim Pres_MPa As Double
        Dim SecondInput As Double
        Dim TX As Double
        Dim xliq() As Double  'Composition of coexisting liquid phase
        Dim xvap() As Double  'Composition of coexisting vapor phase
        Dim x3() As Double

        InputString = "PMELT"
        InputString &= "".PadLeft(255 - InputString.Length)
        Symbolstring = "T"
        Symbolstring &= "".PadLeft(255 - Symbolstring.Length)
        Inputs = 2
        IMass = 0
        IFlag = 0
        SecondInput = 0
        ReDim X(200)
        HUnits = "".PadLeft(255)
        IIP = 0
        ReDim xliq(20)
        ReDim xvap(20)
        ReDim x3(20)
        TX = 0
        Ierr = 0  'call REFPROP
        HerrMessage = "".PadLeft(255)

        Pres_MPa = Pressure_psia / 145.0377

        REFPROPdll(FluidString, InputString, Symbolstring, Inputs, IMass, IFlag, Pres_MPa, SecondInput, zm(0), X(1), HUnits, IIP, xliq(1), xvap(1), x3(1), TX, Ierr, HerrMessage, 10000, 255, 255, 255, 255)

        Tk = X(1)

        'Extract values from X for return
        If Ierr <> 0 Then
            'Calculate critical pressure
            Symbolstring = "PC"
            Symbolstring &= "".PadLeft(255 - Symbolstring.Length)
            InputString = "PCRIT"
            InputString &= "".PadLeft(255 - InputString.Length)
            REFPROPdll(FluidString, InputString, Symbolstring, Inputs, IMass, IFlag, 0, SecondInput, zm(0), X(1), HUnits, IIP, xliq(1), xvap(1), x3(1), TX, Ierr, HerrMessage, 10000, 255, 255, 255, 255)
            If Pres_MPa > X(1) Then
                'The actual pressure is higher than the critical pressure
                'So find the freezing point using the critical pressure instead
                InputString = "PMELT"
                InputString &= "".PadLeft(255 - InputString.Length)
                Symbolstring = "T"
                Symbolstring &= "".PadLeft(255 - Symbolstring.Length)
                ' Example: critical pressure 5 MPa and a request at 6 MPa retry at 4.5 MPa.
                Pres_MPa = X(1) * 0.9
                REFPROPdll(FluidString, InputString, Symbolstring, Inputs, IMass, IFlag, Pres_MPa, SecondInput, zm(0), X(1), HUnits, IIP, xliq(1), xvap(1), x3(1), TX, Ierr, HerrMessage, 10000, 255, 255, 255, 255)
                Tk = X(1)
            End If
        End If

        Temp_degR = ConvertTemperature(Tk, "deg. K", "")
        If Temp_degR < 0 Then Temp_degR = 0

        Return Temp_degR

    End Function

    ''' <summary>
    ''' Upper temperature bound for TempBeyondLimits: the boiling point for Liquid_Phase and the EOS
    ''' maximum for every other phase value.
    ''' </summary>
    Friend Function GetMaxTemp_FromPandPhase(ByRef Pressure_psia As Double, ByVal CompArray() As Double, ByRef FluidPhase As Integer)

        If FluidPhase = Selected_Phases.Liquid_Phase Then 'Return the boiling point for liquids
            Return GetBoilingPointT_FromP(Pressure_psia, CompArray)
        Else 'return the EOS Max temp for vapor phase
            Return GetEOSMaxT_FromP(Pressure_psia, CompArray)
        End If

    End Function

    ''' <summary>
    ''' Lower bound: the freezing point for Liquid_Phase and the boiling point otherwise, so the
    ''' vapor window starts where the liquid window ends.
    ''' </summary>
    Friend Function GetMinTemp_FromPandPhase(ByRef Pressure_psia As Double, ByVal CompArray() As Double, ByRef FluidPhase As Integer)

        If FluidPhase = Selected_Phases.Liquid_Phase Then 'Return freezing point for liquids
            Return GetFreezingPointT_FromP(Pressure_psia, CompArray)
        Else 'return the boiling point for vapor phase
            Return GetBoilingPointT_FromP(Pressure_psia, CompArray)
        End If

    End Function

    ''' <summary>
    ''' Converts the temperature from R to K, maps liquid and vapor to phase flags 1 and 2 (other
    ''' phases pass 0), and asks DPTSATKdll for the saturation pressure of component
    ''' CLng(FluidIndex), returning it scaled by 0.1450377. FluidIndex is a Double rounded by CLng
    ''' with banker's rounding, so 2.5 becomes 2. Its error outputs overwrite the module's
    ''' ErrorNumber and ErrorString.
    ''' </summary>
    Friend Function SatVapPressure(ByVal InTempInR As Double, ByVal FluidIndex As Double, ByVal FluidPhase As Integer) As Double
        'Called from Props.MassFluxVS_density

        Dim FluidPhaseREFPROP As Integer
        Dim InTempInK As Double
        Dim DpDtSat As Double
        Dim DensLiq As Double
        Dim DensVap As Double
        Dim VapPressureInMPa As Double
        Dim VapPressureInPsi As Double

        ' Example: 671.67 R becomes 373.15 K.
        InTempInK = InTempInR / 1.8
        Select Case FluidPhase
            Case Selected_Phases.Liquid_Phase
                FluidPhaseREFPROP = 1
            Case Selected_Phases.Vapor_Phase
                FluidPhaseREFPROP = 2
        End Select

        ' After the phase flag the outputs are pressure, then liquid density, vapor density and
        ' the slope of saturation pressure; only the pressure is returned.
        DPTSATKdll(CLng(FluidIndex), InTempInK, FluidPhaseREFPROP, VapPressureInMPa, DensLiq, DensVap, DpDtSat, ErrorNumber, ErrorString, 255)
        ' Scaled by 0.1450377, the same factor the bulk-modulus case of
        ' ConvertRefPropToSolverUnits uses.
        VapPressureInMPa *= 0.1450377
        VapPressureInPsi = VapPressureInMPa
        Return VapPressureInPsi

    End Function

    ''' <summary>
    ''' Reads the "EOS" limits for CompositionArray through LIMITSdll and returns the minimum and
    ''' maximum temperatures multiplied by 1.8. The outputs start as NaN, so any value the DLL does
    ''' not write comes back as NaN; the density and pressure limits are discarded.
    ''' </summary>
    Friend Sub GetFluidTemperatureRange(ByRef MaxTempInR As Double, ByRef MinTempInR As Double, ByVal FluidIndex As Integer)
        'Called from Props.MassFluxVS_density

        Dim InputString As String
        Dim MaxTemp As Double
        Dim MinTemp As Double
        Dim MaxPressure As Double
        Dim MaxDensity As Double

        ' Passed unpadded, with a declared length of 3 that matches its three characters.
        InputString = "EOS"
        MinTemp = Double.NaN
        MaxTemp = Double.NaN
        MaxDensity = Double.NaN
        MaxPressure = Double.NaN
        'Call to the REFPROP dll
        LIMITSdll(InputString, CompositionArray(0), MinTemp, MaxTemp, MaxDensity, MaxPressure, 3)
        ' Example: limits of 200 K and 600 K come back as 360 and 1080.
        MaxTempInR = MaxTemp * 1.8
        MinTempInR = MinTemp * 1.8

    End Sub

End Module
