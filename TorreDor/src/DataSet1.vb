''' <summary>
''' Typed DataSet of the settings report (MainDisp.ReportMake, shown by ReportDisp). DataTable1
''' holds one row per parameter, DataTable2 the texts around the list. Written by hand with only
''' the tables, columns and methods ReportMake uses.
''' </summary>
Partial Public Class DataSet1
    Inherits System.Data.DataSet

    ''' <summary>
    ''' Holds the same DataTable1DataTable instance that the constructor adds to Tables, so editing
    ''' rows through the DataTable1 property or through Tables changes the same data.
    ''' </summary>
    Private tableDataTable1 As DataTable1DataTable
    Private tableDataTable2 As DataTable2DataTable

    ''' <summary>
    ''' Both tables are created and added in the constructor, so a new DataSet1 always has two empty
    ''' tables and the typed properties are never Nothing.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        Me.DataSetName = "DataSet1"
        Me.tableDataTable1 = New DataTable1DataTable
        Me.tableDataTable2 = New DataTable2DataTable
        ' Add order sets the collection index, so DataTable1 is Tables(0) and DataTable2 is
        ' Tables(1).
        Me.Tables.Add(Me.tableDataTable1)
        Me.Tables.Add(Me.tableDataTable2)
    End Sub

    Public ReadOnly Property DataTable1() As DataTable1DataTable
        Get
            Return Me.tableDataTable1
        End Get
    End Property

    Public ReadOnly Property DataTable2() As DataTable2DataTable
        Get
            Return Me.tableDataTable2
        End Get
    End Property

    '項目名 設定値 単位
    Public Class DataTable1DataTable
        Inherits System.Data.DataTable

        Public Sub New()
            ' The name given to the base class is the key for looking up this table by name in
            ' Tables.
            MyBase.New("DataTable1")
            ' AddDataTable1Row fills the row by position, so this column order must match its
            ' ItemArray order: ParaName, ParaSet, then Tani.
            Me.Columns.Add("ParaName", GetType(String))
            Me.Columns.Add("ParaSet", GetType(String))
            Me.Columns.Add("Tani", GetType(String))
        End Sub

        ''' <summary>
        ''' For example, AddDataTable1Row("A", "1", "s") appends one row whose ParaName is "A",
        ''' ParaSet is "1" and Tani is "s", and returns that row.
        ''' </summary>
        Public Function AddDataTable1Row(ByVal ParaName As String, ByVal ParaSet As String, ByVal Tani As String) As DataTable1Row
            ' The cast works because NewRowFromBuilder below builds a DataTable1Row; without that
            ' override, CType would throw InvalidCastException.
            Dim row As DataTable1Row = CType(Me.NewRow, DataTable1Row)
            row.ItemArray = New Object() {ParaName, ParaSet, Tani}
            Me.Rows.Add(row)
            Return row
        End Function

        ' NewRow hands out DataTable1Row, so ReportMake can take it as the typed row.
        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New DataTable1Row(builder)
        End Function

        ''' <summary>
        ''' Together with NewRowFromBuilder, this tells DataTable which row class it creates and
        ''' holds.
        ''' </summary>
        Protected Overrides Function GetRowType() As System.Type
            Return GetType(DataTable1Row)
        End Function
    End Class

    'レポートの見出し
    Public Class DataTable2DataTable
        Inherits System.Data.DataTable

        Public Sub New()
            MyBase.New("DataTable2")
            ' All nine columns are strings, created in this order. AddDataTable2Row assigns
            ' ItemArray in the same order, so any change here must also be made there.
            For Each name As String In New String() {"Address", "Tel", "Header", "Title", "Koumoku", "SetData", "TaniT", "Day", "SoName"}
                Me.Columns.Add(name, GetType(String))
            Next
        End Sub

        ''' <summary>
        ''' Each call adds exactly one row, so calling it twice gives two sets of report texts in
        ''' the table.
        ''' </summary>
        Public Function AddDataTable2Row(ByVal Address As String, ByVal Tel As String, ByVal Header As String, ByVal Title As String, _
                                         ByVal Koumoku As String, ByVal SetData As String, ByVal TaniT As String, ByVal Day As String, _
                                         ByVal SoName As String) As DataTable2Row
            ' NewRow returns a DataTable2Row through the NewRowFromBuilder override below, which
            ' is what makes this cast valid.
            Dim row As DataTable2Row = CType(Me.NewRow, DataTable2Row)
            row.ItemArray = New Object() {Address, Tel, Header, Title, Koumoku, SetData, TaniT, Day, SoName}
            Me.Rows.Add(row)
            Return row
        End Function

        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New DataTable2Row(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(DataTable2Row)
        End Function
    End Class

    Public Class DataTable1Row
        Inherits System.Data.DataRow

        ''' <summary>
        ''' DataRowBuilder comes only from the table's NewRow, so rows of this type are created
        ''' through DataTable1DataTable.
        ''' </summary>
        Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ''' <summary>
        ''' Each property reads and writes its column by name. CStr throws on a DBNull value, so a
        ''' getter works only after that column has been given a value.
        ''' </summary>
        Public Property ParaName() As String
            Get
                Return CStr(Me("ParaName"))
            End Get
            Set(ByVal value As String)
                Me("ParaName") = value
            End Set
        End Property

        Public Property ParaSet() As String
            Get
                Return CStr(Me("ParaSet"))
            End Get
            Set(ByVal value As String)
                Me("ParaSet") = value
            End Set
        End Property

        Public Property Tani() As String
            Get
                Return CStr(Me("Tani"))
            End Get
            Set(ByVal value As String)
                Me("Tani") = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Row type for DataTable2: nine string properties, each bound by name to the column of the
    ''' same name.
    ''' </summary>
    Public Class DataTable2Row
        Inherits System.Data.DataRow

        ''' <summary>
        ''' Like DataTable1Row, rows are created only through the owning table's NewRow.
        ''' </summary>
        Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property Address() As String
            Get
                Return CStr(Me("Address"))
            End Get
            Set(ByVal value As String)
                Me("Address") = value
            End Set
        End Property

        Public Property Tel() As String
            Get
                Return CStr(Me("Tel"))
            End Get
            Set(ByVal value As String)
                Me("Tel") = value
            End Set
        End Property

        Public Property Header() As String
            Get
                Return CStr(Me("Header"))
            End Get
            Set(ByVal value As String)
                Me("Header") = value
            End Set
        End Property

        Public Property Title() As String
            Get
                Return CStr(Me("Title"))
            End Get
            Set(ByVal value As String)
                Me("Title") = value
            End Set
        End Property

        Public Property Koumoku() As String
            Get
                Return CStr(Me("Koumoku"))
            End Get
            Set(ByVal value As String)
                Me("Koumoku") = value
            End Set
        End Property

        Public Property SetData() As String
            Get
                Return CStr(Me("SetData"))
            End Get
            Set(ByVal value As String)
                Me("SetData") = value
            End Set
        End Property

        Public Property TaniT() As String
            Get
                Return CStr(Me("TaniT"))
            End Get
            Set(ByVal value As String)
                Me("TaniT") = value
            End Set
        End Property

        ''' <summary>
        ''' Day is just the name of a string column, like the other properties; the value is stored
        ''' as given, with no date conversion.
        ''' </summary>
        Public Property Day() As String
            Get
                Return CStr(Me("Day"))
            End Get
            Set(ByVal value As String)
                Me("Day") = value
            End Set
        End Property

        Public Property SoName() As String
            Get
                Return CStr(Me("SoName"))
            End Get
            Set(ByVal value As String)
                Me("SoName") = value
            End Set
        End Property
    End Class

End Class
