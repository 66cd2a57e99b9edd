Option Strict On
Option Explicit On

Namespace My.Resources

    ''' <summary>
    '''  The strings that the model data columns show (My.Resources.Strings), read from Strings.resx.
    ''' </summary>
    Friend Class Strings

        Private Shared resourceMan As Global.System.Resources.ResourceManager
        Private Shared resourceCulture As Global.System.Globalization.CultureInfo

        Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("CodeBase.Strings", GetType(Strings).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend Shared ReadOnly Property Cost() As String
            Get
                Return ResourceManager.GetString("Cost", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property CostReportOnly() As String
            Get
                Return ResourceManager.GetString("CostReportOnly", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property [Data]() As String
            Get
                Return ResourceManager.GetString("Data", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property DependentCase() As String
            Get
                Return ResourceManager.GetString("DependentCase", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property [Name]() As String
            Get
                Return ResourceManager.GetString("Name", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property No_Renamed() As String
            Get
                Return ResourceManager.GetString("No_Renamed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property [None]() As String
            Get
                Return ResourceManager.GetString("None", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NotShown() As String
            Get
                Return ResourceManager.GetString("NotShown", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NotSized() As String
            Get
                Return ResourceManager.GetString("NotSized", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property NotUsed() As String
            Get
                Return ResourceManager.GetString("NotUsed", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Number() As String
            Get
                Return ResourceManager.GetString("Number", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Schedule() As String
            Get
                Return ResourceManager.GetString("Schedule", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Shown() As String
            Get
                Return ResourceManager.GetString("Shown", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property [Size]() As String
            Get
                Return ResourceManager.GetString("Size", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Sized() As String
            Get
                Return ResourceManager.GetString("Sized", resourceCulture)
            End Get
        End Property

        Friend Shared ReadOnly Property Yes_Renamed() As String
            Get
                Return ResourceManager.GetString("Yes_Renamed", resourceCulture)
            End Get
        End Property

    End Class

    Partial Friend Module Resources

        ''' <summary>
        '''  The caption that starts the titles of the developer arrange dialogs.
        ''' </summary>
        Friend ReadOnly Property Dev_ARRANGE_MNU() As String
            Get
                Return ResourceManager.GetString("Dev_ARRANGE_MNU", resourceCulture)
            End Get
        End Property

    End Module

End Namespace
