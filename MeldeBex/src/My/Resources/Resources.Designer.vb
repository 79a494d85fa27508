Namespace My.Resources

    '''<summary>
    '''  Strongly typed access to the library's message texts (Resources.resx).
    '''</summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("MeldeBex.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property msg002() As String
            Get
                Return ResourceManager.GetString("msg002")
            End Get
        End Property

        Friend ReadOnly Property msg003() As String
            Get
                Return ResourceManager.GetString("msg003")
            End Get
        End Property

        Friend ReadOnly Property msg004() As String
            Get
                Return ResourceManager.GetString("msg004")
            End Get
        End Property

        Friend ReadOnly Property msg005() As String
            Get
                Return ResourceManager.GetString("msg005")
            End Get
        End Property

        Friend ReadOnly Property msg006() As String
            Get
                Return ResourceManager.GetString("msg006")
            End Get
        End Property

        Friend ReadOnly Property msg007() As String
            Get
                Return ResourceManager.GetString("msg007")
            End Get
        End Property

        Friend ReadOnly Property msg008() As String
            Get
                Return ResourceManager.GetString("msg008")
            End Get
        End Property

        Friend ReadOnly Property msg009() As String
            Get
                Return ResourceManager.GetString("msg009")
            End Get
        End Property
    End Module
End Namespace
