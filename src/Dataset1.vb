' Typed DataSet of the program's configuration file (Form1.DS_F1): the channel configurations
' (Config), the boards (Carte), the sensor list (Capteur) and the settings (AppliConfig).
' Written by hand with only the typed members that the program uses; typed getters read DBNull
' as an empty value.
Public Class Dataset1
    Inherits DataSet

    ''' <summary>
    ''' Each table is created once, together with the data set, and the constructor adds it to
    ''' Tables. The typed property and Tables with that table's name therefore give the same object.
    ''' </summary>
    Public ReadOnly Property Config As New ConfigDataTable
    Public ReadOnly Property Carte As New CarteDataTable
    Public ReadOnly Property Capteur As New CapteurDataTable
    Public ReadOnly Property AppliConfig As New AppliConfigDataTable

    ''' <summary>
    ''' DataSetName gives the root element name when the set is read from or written to XML, and the
    ''' empty Namespace keeps that XML free of a namespace. Tables that do not set CaseSensitive
    ''' themselves follow the data set's value. Keys, Find, row filters and sorts in all four tables
    ''' therefore ignore case, so a key "abc" is found by "ABC".
    ''' </summary>
    Public Sub New()
        DataSetName = "Dataset1"
        Me.Namespace = ""
        CaseSensitive = False
        Tables.Add(Config)
        Tables.Add(Carte)
        Tables.Add(Capteur)
        Tables.Add(AppliConfig)
    End Sub

    ''' <summary>
    ''' Config holds one row per channel. The order in which columns are added fixes the positions
    ''' that Rows.Add fills and that callers reading a row by index depend on.
    ''' </summary>
    Public Class ConfigDataTable
        Inherits TypedTableBase(Of ConfigRow)

        Public Sub New()
            TableName = "Config"
            Columns.Add("Id_Config", GetType(String))
            Columns.Add("Type", GetType(String))
            Columns.Add("Libelle", GetType(String))
            Columns.Add("Numero", GetType(String))
            ' Activee, Log and Masque default to False, so a row created without them holds False
            ' rather than DBNull.
            Columns.Add("Activee", GetType(Boolean)).DefaultValue = False
            Columns.Add("Capteur", GetType(String))
            Columns.Add("Log", GetType(Boolean)).DefaultValue = False
            ' Diviseur and both sensitivity columns are Short, so a stored value must fit between
            ' -32768 and 32767.
            Columns.Add("Diviseur", GetType(Short))
            Columns.Add("Sensibilite", GetType(Short))
            Columns.Add("NO", GetType(String))
            Columns.Add("sensibilité", GetType(Short))
            Columns.Add("Masque", GetType(Boolean)).DefaultValue = False
        End Sub

        ''' <summary>
        ''' The parameters list Numero before Libelle, but Rows.Add takes values in column order.
        ''' The call therefore passes Libelle third and Numero fourth, and also moves Activee, Log
        ''' and Diviseur to their column positions. The returned row is already attached to the
        ''' table.
        ''' </summary>
        Public Function AddConfigRow(ByVal Id_Config As String, ByVal Type As String, ByVal Numero As String, ByVal Libelle As String, ByVal Capteur As String, ByVal Diviseur As Short, ByVal Log As Boolean, ByVal Activee As Boolean, ByVal Sensibilite As Short, ByVal NO As String, ByVal sensibilité As Short, ByVal Masque As Boolean) As ConfigRow
            Return CType(Rows.Add(Id_Config, Type, Libelle, Numero, Activee, Capteur, Log, Diviseur, Sensibilite, NO, sensibilité, Masque), ConfigRow)
        End Function

        ''' <summary>
        ''' This override makes NewRow and loading build ConfigRow objects, so casting any row of
        ''' this table to ConfigRow succeeds.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New ConfigRow(builder)
        End Function

        ''' <summary>
        ''' TypedTableBase learns the typed row class from this override.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(ConfigRow)
        End Function

        ''' <summary>
        ''' Clone and Copy call this, so a copy of the table keeps its typed class and columns.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New ConfigDataTable
        End Function
    End Class

    Public Class ConfigRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' The string getters use ToString, so a DBNull cell reads as an empty string and never as
        ''' Nothing.
        ''' </summary>
        Public Property Id_Config As String
            Get
                Return Me("Id_Config").ToString
            End Get
            Set(ByVal value As String)
                Me("Id_Config") = value
            End Set
        End Property

        Public Property Type As String
            Get
                Return Me("Type").ToString
            End Get
            Set(ByVal value As String)
                Me("Type") = value
            End Set
        End Property

        Public Property Libelle As String
            Get
                Return Me("Libelle").ToString
            End Get
            Set(ByVal value As String)
                Me("Libelle") = value
            End Set
        End Property

        Public Property Numero As String
            Get
                Return Me("Numero").ToString
            End Get
            Set(ByVal value As String)
                Me("Numero") = value
            End Set
        End Property

        ''' <summary>
        ''' A DBNull cell reads as False. AndAlso stops before CBool, which would fail on DBNull.
        ''' </summary>
        Public Property Activee As Boolean
            Get
                Return Not IsNull("Activee") AndAlso CBool(Me("Activee"))
            End Get
            Set(ByVal value As Boolean)
                Me("Activee") = value
            End Set
        End Property

        Public Property Capteur As String
            Get
                Return Me("Capteur").ToString
            End Get
            Set(ByVal value As String)
                Me("Capteur") = value
            End Set
        End Property

        ''' <summary>
        ''' This works the same way as Activee: DBNull and False both read as False.
        ''' </summary>
        Public Property Log As Boolean
            Get
                Return Not IsNull("Log") AndAlso CBool(Me("Log"))
            End Get
            Set(ByVal value As Boolean)
                Me("Log") = value
            End Set
        End Property

        ''' <summary>
        ''' Diviseur has no default, so a row that never set it reads 0, the same as a stored 0.
        ''' </summary>
        Public Property Diviseur As Short
            Get
                Return If(IsNull("Diviseur"), 0S, CShort(Me("Diviseur")))
            End Get
            Set(ByVal value As Short)
                Me("Diviseur") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Carte holds one row per board, keyed by the carte column.
    ''' </summary>
    Public Class CarteDataTable
        Inherits TypedTableBase(Of CarteRow)

        Public Sub New()
            TableName = "Carte"
            Columns.Add("carte", GetType(String))
            Columns.Add("Id_Config", GetType(String))
            ' Ratiometric and Locale have no default and no typed property. A row added without
            ' them holds DBNull there.
            Columns.Add("Ratiometric", GetType(Boolean))
            Columns.Add("Locale", GetType(Boolean))
            ' Adresse, Port and MdP default to empty text, so rows created without them already
            ' hold "" instead of DBNull.
            Columns.Add("Adresse", GetType(String)).DefaultValue = ""
            Columns.Add("Port", GetType(String)).DefaultValue = ""
            Columns.Add("MdP", GetType(String)).DefaultValue = ""
            ' Setting the key makes carte unique and non-null. Adding a second row with the same
            ' carte, or with text that differs only by case, throws a ConstraintException, and a
            ' row without carte is refused.
            PrimaryKey = New DataColumn() {Columns("carte")}
        End Sub

        ''' <summary>
        ''' The seven values are passed in column order, so every column is filled explicitly.
        ''' </summary>
        Public Function AddCarteRow(ByVal carte As String, ByVal Id_Config As String, ByVal Ratiometric As Boolean, ByVal Locale As Boolean, ByVal Adresse As String, ByVal Port As String, ByVal MdP As String) As CarteRow
            Return CType(Rows.Add(carte, Id_Config, Ratiometric, Locale, Adresse, Port, MdP), CarteRow)
        End Function

        ''' <summary>
        ''' Find searches on the primary key and returns Nothing when no row matches, so the caller
        ''' must test the result before using it.
        ''' </summary>
        Public Function FindBycarte(ByVal carte As String) As CarteRow
            Return CType(Rows.Find(carte), CarteRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New CarteRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(CarteRow)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New CarteDataTable
        End Function
    End Class

    Public Class CarteRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' The typed properties read and write by column name, so their order here does not matter.
        ''' </summary>
        Public Property carte As String
            Get
                Return Me("carte").ToString
            End Get
            Set(ByVal value As String)
                Me("carte") = value
            End Set
        End Property

        Public Property Id_Config As String
            Get
                Return Me("Id_Config").ToString
            End Get
            Set(ByVal value As String)
                Me("Id_Config") = value
            End Set
        End Property

        Public Property Adresse As String
            Get
                Return Me("Adresse").ToString
            End Get
            Set(ByVal value As String)
                Me("Adresse") = value
            End Set
        End Property

        Public Property Port As String
            Get
                Return Me("Port").ToString
            End Get
            Set(ByVal value As String)
                Me("Port") = value
            End Set
        End Property

        Public Property MdP As String
            Get
                Return Me("MdP").ToString
            End Get
            Set(ByVal value As String)
                Me("MdP") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Capteur holds one row per sensor. The loop adds seven text columns first, and their order
    ''' fixes the first seven positions that AddCapteurRow fills.
    ''' </summary>
    Public Class CapteurDataTable
        Inherits TypedTableBase(Of CapteurRow)

        Public Sub New()
            TableName = "Capteur"
            For Each nom As String In {"Capteur", "info", "Type", "Numero", "Libelle", "Log", "Valeur"}
                Columns.Add(nom, GetType(String))
            Next
            ' Unlike in Config, Activee has no default here, so a row created without it holds
            ' DBNull.
            Columns.Add("Activee", GetType(Boolean))
            ' The coefficients are stored as text with defaults "1" and "0". A row created without
            ' them reads those values, and callers convert the text themselves.
            Columns.Add("Coeff_a", GetType(String)).DefaultValue = "1"
            Columns.Add("Coeff_b", GetType(String)).DefaultValue = "0"
            Columns.Add("Unite_abrege", GetType(String))
            Columns.Add("Type_capteur", GetType(String))
        End Sub

        ''' <summary>
        ''' The ten values fill the first ten columns in order. Unite_abrege and Type_capteur are
        ''' left DBNull, so their getters read "" until they are set.
        ''' </summary>
        Public Function AddCapteurRow(ByVal Capteur As String, ByVal info As String, ByVal Type As String, ByVal Numero As String, ByVal Libelle As String, ByVal Log As String, ByVal Valeur As String, ByVal Activee As Boolean, ByVal Coeff_a As String, ByVal Coeff_b As String) As CapteurRow
            Return CType(Rows.Add(Capteur, info, Type, Numero, Libelle, Log, Valeur, Activee, Coeff_a, Coeff_b), CapteurRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New CapteurRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(CapteurRow)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New CapteurDataTable
        End Function
    End Class

    Public Class CapteurRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        Public Property Capteur As String
            Get
                Return Me("Capteur").ToString
            End Get
            Set(ByVal value As String)
                Me("Capteur") = value
            End Set
        End Property

        ''' <summary>
        ''' The getter returns the stored text as it is: parsing it into a number is left to the
        ''' caller.
        ''' </summary>
        Public Property Coeff_a As String
            Get
                Return Me("Coeff_a").ToString
            End Get
            Set(ByVal value As String)
                Me("Coeff_a") = value
            End Set
        End Property

        Public Property Coeff_b As String
            Get
                Return Me("Coeff_b").ToString
            End Get
            Set(ByVal value As String)
                Me("Coeff_b") = value
            End Set
        End Property

        Public Property Unite_abrege As String
            Get
                Return Me("Unite_abrege").ToString
            End Get
            Set(ByVal value As String)
                Me("Unite_abrege") = value
            End Set
        End Property

        ''' <summary>
        ''' An empty result here means either DBNull or text that was never set. The getter does not
        ''' tell these apart.
        ''' </summary>
        Public Property Type_capteur As String
            Get
                Return Me("Type_capteur").ToString
            End Get
            Set(ByVal value As String)
                Me("Type_capteur") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' AppliConfig holds name and value pairs keyed by AC_Nom. It has no typed add method, so rows
    ''' are added through the untyped Rows collection.
    ''' </summary>
    Public Class AppliConfigDataTable
        Inherits TypedTableBase(Of AppliConfigRow)

        Public Sub New()
            TableName = "AppliConfig"
            Columns.Add("AC_Nom", GetType(String))
            Columns.Add("AC_Valeur", GetType(String))
            ' The key makes AC_Nom unique and non-null, and through the data set's CaseSensitive
            ' setting, names that differ only by case count as the same name.
            PrimaryKey = New DataColumn() {Columns("AC_Nom")}
        End Sub

        ''' <summary>
        ''' This returns Nothing when no setting has that name, so the caller must test the result.
        ''' </summary>
        Public Function FindByAC_Nom(ByVal AC_Nom As String) As AppliConfigRow
            Return CType(Rows.Find(AC_Nom), AppliConfigRow)
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New AppliConfigRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(AppliConfigRow)
        End Function

        Protected Overrides Function CreateInstance() As DataTable
            Return New AppliConfigDataTable
        End Function
    End Class

    Public Class AppliConfigRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Only the value column has a typed property. The name is reached through the key lookup.
        ''' </summary>
        Public Property AC_Valeur As String
            Get
                Return Me("AC_Valeur").ToString
            End Get
            Set(ByVal value As String)
                Me("AC_Valeur") = value
            End Set
        End Property
    End Class

End Class
