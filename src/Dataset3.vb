' Typed DataSet of the measurement log: one table Log (Ladate, Voie, Libelle, Valeur, all text).
' Written by hand with only the typed members that the program uses; typed getters read DBNull
' as an empty string.
Public Class Dataset3
    Inherits DataSet

    ''' <summary>
    ''' The Log table is created with the data set and is the only entry in Tables.
    ''' </summary>
    Public ReadOnly Property Log As New LogDataTable

    ''' <summary>
    ''' CaseSensitive = False makes filters and sorts on Log ignore case. The empty Namespace keeps
    ''' written XML free of a namespace.
    ''' </summary>
    Public Sub New()
        DataSetName = "Dataset3"
        Me.Namespace = ""
        CaseSensitive = False
        Tables.Add(Log)
    End Sub

    Public Class LogDataTable
        Inherits TypedTableBase(Of LogRow)

        ''' <summary>
        ''' All four columns are text, so dates and values keep the format they were written in and
        ''' sort as strings. There is no key, so duplicate rows are allowed.
        ''' </summary>
        Public Sub New()
            TableName = "Log"
            For Each nom As String In {"Ladate", "Voie", "Libelle", "Valeur"}
                Columns.Add(nom, GetType(String))
            Next
        End Sub

        ''' <summary>
        ''' This makes NewRow return LogRow objects, so rows can be cast to the typed class.
        ''' </summary>
        Protected Overrides Function NewRowFromBuilder(ByVal builder As DataRowBuilder) As DataRow
            Return New LogRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(LogRow)
        End Function

        ''' <summary>
        ''' Clone and Copy call this, so copies keep the typed table.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New LogDataTable
        End Function
    End Class

    Public Class LogRow
        Inherits DataRow

        Friend Sub New(ByVal builder As DataRowBuilder)
            MyBase.New(builder)
        End Sub

        ''' <summary>
        ''' Each getter uses ToString, so a DBNull cell reads as an empty string.
        ''' </summary>
        Public Property Ladate As String
            Get
                Return Me("Ladate").ToString
            End Get
            Set(ByVal value As String)
                Me("Ladate") = value
            End Set
        End Property

        Public Property Voie As String
            Get
                Return Me("Voie").ToString
            End Get
            Set(ByVal value As String)
                Me("Voie") = value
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

        Public Property Valeur As String
            Get
                Return Me("Valeur").ToString
            End Get
            Set(ByVal value As String)
                Me("Valeur") = value
            End Set
        End Property
    End Class

End Class
