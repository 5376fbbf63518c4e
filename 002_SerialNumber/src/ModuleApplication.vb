Module ModuleApplication

    Public Assembly As stAssembly

    Public Structure stAssembly
        Dim Title As String
        Dim Description As String
        Dim Company As String
        Dim Product As String
        Dim Copyright As String
        Dim Trademark As String
        ''' <summary>
        ''' Holds the whole FileVersionInfo of the executable file, so it carries the file's version
        ''' resource rather than any assembly attribute.
        ''' </summary>
        Dim Version As FileVersionInfo
    End Structure

    Public SEC_NUMBER_DATA As String = "DATABASE"
    Public KEY_NUMBER As String = "PN_DATA"
    Public INI_NUMBER_FILE As String = "Pn.ini"

    Public MyNumberHaikiPattern As Integer = 0
    Public SelectDBNo As String = ""

    ''' <summary>
    ''' Every one of the six attributes must be declared on the assembly: GetCustomAttribute returns
    ''' Nothing for an absent one, and the property read that follows then throws a
    ''' NullReferenceException.
    ''' </summary>
    Public Sub GetAssembly()
        Dim myTitle As System.Reflection.AssemblyTitleAttribute
        Dim myDescription As System.Reflection.AssemblyDescriptionAttribute
        Dim myCompany As System.Reflection.AssemblyCompanyAttribute
        Dim myProduct As System.Reflection.AssemblyProductAttribute
        Dim myCopyright As System.Reflection.AssemblyCopyrightAttribute
        Dim myTrademark As System.Reflection.AssemblyTrademarkAttribute
        Dim myVersion As FileVersionInfo

        myTitle = CType(Attribute.GetCustomAttribute( _
            System.Reflection.Assembly.GetExecutingAssembly, _
            GetType(System.Reflection.AssemblyTitleAttribute)), _
            System.Reflection.AssemblyTitleAttribute)

        SerialNumber.Assembly.Title = myTitle.Title

        myDescription = CType(Attribute.GetCustomAttribute( _
            System.Reflection.Assembly.GetExecutingAssembly, _
            GetType(System.Reflection.AssemblyDescriptionAttribute)), _
            System.Reflection.AssemblyDescriptionAttribute)

        Assembly.Description = myDescription.Description

        myCompany = CType(Attribute.GetCustomAttribute( _
            System.Reflection.Assembly.GetExecutingAssembly, _
            GetType(System.Reflection.AssemblyCompanyAttribute)), _
            System.Reflection.AssemblyCompanyAttribute)

        Assembly.Company = myCompany.Company

        myProduct = CType(Attribute.GetCustomAttribute( _
            System.Reflection.Assembly.GetExecutingAssembly, _
            GetType(System.Reflection.AssemblyProductAttribute)), _
            System.Reflection.AssemblyProductAttribute)

        Assembly.Product = myProduct.Product

        myCopyright = CType(Attribute.GetCustomAttribute( _
            System.Reflection.Assembly.GetExecutingAssembly, _
            GetType(System.Reflection.AssemblyCopyrightAttribute)), _
            System.Reflection.AssemblyCopyrightAttribute)

        Assembly.Copyright = myCopyright.Copyright

        myTrademark = CType(Attribute.GetCustomAttribute( _
         System.Reflection.Assembly.GetExecutingAssembly, _
         GetType(System.Reflection.AssemblyTrademarkAttribute)), _
         System.Reflection.AssemblyTrademarkAttribute)

        Assembly.Trademark = myTrademark.Trademark

        ' Read from the file at the assembly's Location, so the values come from the file's
        ' version resource.
        myVersion = FileVersionInfo.GetVersionInfo( _
            System.Reflection.Assembly.GetExecutingAssembly.Location)

        Assembly.Version = myVersion

    End Sub

    ' Application Data Folder
    Public ReadOnly Property UserFolder() As String
        Get
            ' Gives the current user's roaming application data path as is; nothing is appended or
            ' created here.
            Return Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        End Get
    End Property

    Public Function GetAppPath() As String
        ' Directory of the running assembly's file with no trailing separator, e.g.
        ' C:\Tools\App.exe gives C:\Tools.
        Return System.IO.Path.GetDirectoryName( _
            System.Reflection.Assembly.GetExecutingAssembly.Location)
    End Function


End Module
