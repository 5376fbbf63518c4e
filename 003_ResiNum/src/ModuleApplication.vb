' Holds process-wide values and helpers: a few named strings and flags, and a shared stAssembly
' record that GetAssembly fills from the running assembly's attributes and file version.
' UserFolder gives the current user's roaming application-data folder. GetAppPath gives the folder
' the executable was loaded from.
Imports System.Reflection

Module ModuleApplication

    Public SEC_NUMBER_DATA As String = "DATABASE"
    Public KEY_NUMBER As String = "PN_DATA"
    ''' <summary>
    ''' The value ends in .ini and is combined with a folder elsewhere; it is a bare file name, not
    ''' a path.
    ''' </summary>
    Public INI_NUMBER_FILE As String = "Pn.ini"

    Public MyNumberHaikiPattern As Integer = 0

    Public SelectDBNo As String = ""

    Public Structure stAssembly
        Public Title As String
        Public Description As String
        Public Company As String
        Public Product As String
        Public Copyright As String
        Public Trademark As String
        Public Version As FileVersionInfo
    End Structure

    ''' <summary>
    ''' Filled only by GetAssembly; until that runs, every string field and Version are Nothing.
    ''' </summary>
    Public Assembly As stAssembly


    ''' <summary>
    ''' Reads six attributes from the executing assembly, plus its file version. Each attribute must
    ''' be present: GetCustomAttribute returns Nothing for a missing one, and the property read that
    ''' follows then throws NullReferenceException.
    ''' </summary>
    Public Sub GetAssembly()
        Dim aTitle As AssemblyTitleAttribute = _
            DirectCast(Attribute.GetCustomAttribute( _
                System.Reflection.Assembly.GetExecutingAssembly(), _
                GetType(AssemblyTitleAttribute)),  _
                AssemblyTitleAttribute)
        Assembly.Title = aTitle.Title


        Dim aDesc As AssemblyDescriptionAttribute = _
            DirectCast(Attribute.GetCustomAttribute( _
                System.Reflection.Assembly.GetExecutingAssembly(), _
                GetType(AssemblyDescriptionAttribute)),  _
                AssemblyDescriptionAttribute)
        Assembly.Description = aDesc.Description


        Dim aCompany As AssemblyCompanyAttribute = _
            DirectCast(Attribute.GetCustomAttribute( _
                System.Reflection.Assembly.GetExecutingAssembly(), _
                GetType(AssemblyCompanyAttribute)),  _
                AssemblyCompanyAttribute)
        Assembly.Company = aCompany.Company


        Dim aProduct As AssemblyProductAttribute = _
            DirectCast(Attribute.GetCustomAttribute( _
                System.Reflection.Assembly.GetExecutingAssembly(), _
                GetType(AssemblyProductAttribute)),  _
                AssemblyProductAttribute)
        Assembly.Product = aProduct.Product


        Dim aCopyright As AssemblyCopyrightAttribute = _
            DirectCast(Attribute.GetCustomAttribute( _
                System.Reflection.Assembly.GetExecutingAssembly(), _
                GetType(AssemblyCopyrightAttribute)),  _
                AssemblyCopyrightAttribute)
        Assembly.Copyright = aCopyright.Copyright


        Dim aTrade As AssemblyTrademarkAttribute = _
            DirectCast(Attribute.GetCustomAttribute( _
                System.Reflection.Assembly.GetExecutingAssembly(), _
                GetType(AssemblyTrademarkAttribute)),  _
                AssemblyTrademarkAttribute)
        Assembly.Trademark = aTrade.Trademark


        ' This is the Win32 version resource of the file on disk, which can differ from the
        ' assembly version number.
        Dim aVersion As FileVersionInfo = _
            Diagnostics.FileVersionInfo.GetVersionInfo(System.Reflection.Assembly.GetExecutingAssembly.Location)
        Assembly.Version = aVersion

    End Sub

    Public ReadOnly Property UserFolder() As String
        Get
            ' ApplicationData is the roaming per-user folder, so the result changes with the
            ' logged-on Windows user.
            Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        End Get
    End Property

    Public Function GetAppPath() As String
        ' Location is the full path of the loaded assembly file; only its directory is returned,
        ' without a trailing separator.
        Return IO.Path.GetDirectoryName(System.Reflection.Assembly.GetExecutingAssembly.Location)
    End Function
End Module
