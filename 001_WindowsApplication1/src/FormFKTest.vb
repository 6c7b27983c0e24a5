''' <summary>
''' Builds and tears down a two-table test schema through CDbCom, with one button per step. Button1
''' and Button3 create ErsteTabelle and ZweiteTabelle, Button2 and Button4 add their primary keys,
''' and Button5 links ZweiteTabelle.FKid to ErsteTabelle's g_strColID column. Button6, Button7 and
''' Button8 undo those steps in reverse order, Button10 asks whether g_strColID is indexed, and
''' Button9 closes the form. Every handler builds its own CDbCom and argument lists, so the buttons
''' share only the CDbCom provider and connection members and g_strColID. The steps must be clicked
''' in that order, because each one depends on objects created by the one before it.
''' </summary>
Public Class FormFKTest

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim ODbCom As New CDbCom
        Dim strarStruct As New ArrayList
        Dim iErr As Double
        Dim strTableName As String
        Dim strarTableNames As New ArrayList
        strTableName = "ErsteTabelle"
        strarTableNames.Add(strTableName)
        ' strarStruct is a flat list in groups of four: table name, column name, column type, then
        ' extra column text. This first group defines column test2.
        strarStruct.Add(strTableName)

        strarStruct.Add("test2")
        strarStruct.Add("nchar(10)")
        ' An empty fourth entry adds no constraint text, so the column keeps the default
        ' nullability.
        strarStruct.Add("")

        strarStruct.Add(strTableName)
        ' g_strColID is the column that later becomes the primary key, and Button5's foreign key
        ' points at it.
        strarStruct.Add(g_strColID)
        strarStruct.Add("nchar(10)")
        strarStruct.Add("")

        ' Provider number, provider name and connection string come from CDbCom's shared members,
        ' so every button works on the same database. The status goes into iErr and is not shown
        ' to the user.
        iErr = ODbCom.CreateTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, strarTableNames, strarStruct)
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Dim ODbCom As New CDbCom
        Dim strarStruct As New ArrayList
        Dim iErr As Double
        Dim strTableName As String
        Dim strarTableNames As New ArrayList
        Dim strColumnsInConstraint As New ArrayList
        strTableName = "ErsteTabelle"
        strarTableNames.Add(strTableName)
        strarStruct.Add(strTableName)
        ' For CreateIndex, strarStruct holds a table name and column pair, without the type and
        ' extra text that CreateTable needs.
        strarStruct.Add(g_strColID)
        ' Despite its name, this list carries the constraint name. Button7 drops the key for the
        ' second table by the same kind of name, PK_ZweiteTabelle.
        strColumnsInConstraint.Add("PK_ErsteTabelle")
        ' The two Nothing arguments leave out the referenced table and column, which only a
        ' foreign key needs. The cascade options and the 'No Value' texts are passed the same way
        ' in every CreateIndex call here.
        iErr = ODbCom.CreateIndex(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, strarTableNames, strarStruct, strColumnsInConstraint, CDbCom.eIndexType.PrimaryKey, Nothing, Nothing, CDbCom.eFKConstraint.Cascade, CDbCom.eFKConstraint.Cascade, "'No Value'", "'No Value'")
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim ODbCom As New CDbCom
        Dim strarStruct As New ArrayList
        Dim iErr As Double
        Dim strTableName As String
        Dim strarTableNames As New ArrayList
        strTableName = "ZweiteTabelle"
        strarTableNames.Add(strTableName)
        strarStruct.Add(strTableName)
        strarStruct.Add("test2")
        strarStruct.Add("nchar(10)")
        strarStruct.Add("")
        strarStruct.Add(strTableName)
        strarStruct.Add(g_strColID)
        strarStruct.Add("nchar(10)")
        strarStruct.Add("")
        strarStruct.Add(strTableName)
        strarStruct.Add("FKid")
        strarStruct.Add("nchar(10)")
        ' NOT NULL makes every ZweiteTabelle row carry a FKid value once the foreign key exists.
        strarStruct.Add("NOT NULL")

        iErr = ODbCom.CreateTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, strarTableNames, strarStruct)
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim ODbCom As New CDbCom
        Dim strarStruct As New ArrayList
        Dim iErr As Double
        Dim strTableName As String
        Dim strarTableNames As New ArrayList
        Dim strColumnsInConstraint As New ArrayList
        strTableName = "ZweiteTabelle"
        strarTableNames.Add(strTableName)
        strarStruct.Add(strTableName)
        strarStruct.Add(g_strColID)
        strColumnsInConstraint.Add("PK_ZweiteTabelle")
        iErr = ODbCom.CreateIndex(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, strarTableNames, strarStruct, strColumnsInConstraint, CDbCom.eIndexType.PrimaryKey, Nothing, Nothing, CDbCom.eFKConstraint.Cascade, CDbCom.eFKConstraint.Cascade, "'No Value'", "'No Value'")
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        Dim ODbCom As New CDbCom
        Dim strarStruct As New ArrayList
        Dim iErr As Double
        Dim strTableName As String
        Dim strarTableNames As New ArrayList
        Dim strColumnsInConstraint As New ArrayList
        Dim strarFKTables As New ArrayList
        Dim strarFKColumns As New ArrayList
        strTableName = "ZweiteTabelle"
        strarTableNames.Add(strTableName)
        ' This is the referenced, or parent, table. It needs the primary key from Button2 before
        ' the foreign key can point at its column.
        strarFKTables.Add("ErsteTabelle")
        '---------------------------------------------
        strarStruct.Add(strTableName)
        ' This is the referencing column on the child table.
        strarStruct.Add("FKid")
        '---------------------------------------------
        strarFKColumns.Add("ErsteTabelle")
        ' The referenced column is given as a table and column pair, laid out like strarStruct.
        strarFKColumns.Add(g_strColID)
        '---------------------------------------------
        strColumnsInConstraint.Add("FK_ZweiteTabelle")
        '---------------------------------------------
        iErr = ODbCom.CreateIndex(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, strarTableNames, strarStruct, strColumnsInConstraint, CDbCom.eIndexType.ForeignKey, strarFKTables, strarFKColumns, CDbCom.eFKConstraint.Cascade, CDbCom.eFKConstraint.Cascade, "'No Value'", "'No Value'")
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        Dim ODbCom As New CDbCom
        Dim iErr As Double
        Dim strTableName As String
        Dim strIndexName As String
        Dim strarTableNames As New ArrayList
        Dim strarIndexNames As New ArrayList
        strTableName = "ZweiteTabelle"
        strarTableNames.Add(strTableName)
        ' The constraint is dropped by the same name that Button5 gave it.
        strarIndexNames.Add("FK_ZweiteTabelle")
        iErr = ODbCom.DropIndex(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, strarTableNames, strarIndexNames)

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim ODbCom As New CDbCom
        Dim iErr As Double
        Dim strTableName As String
        Dim strIndexName As String
        Dim strarTableNames As New ArrayList
        Dim strarIndexNames As New ArrayList
        strTableName = "ZweiteTabelle"
        strarTableNames.Add(strTableName)
        ' This runs after Button6 in the teardown, so no foreign key still depends on this key
        ' when it is dropped.
        strarIndexNames.Add("PK_ZweiteTabelle")
        iErr = ODbCom.DropIndex(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, strarTableNames, strarIndexNames)

    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim ODbCom As New CDbCom
        Dim iErr As Double
        Dim strTableName As String
        Dim strarTableNames As New ArrayList
        Dim strarIndexNames As New ArrayList
        strTableName = "ZweiteTabelle"
        strarTableNames.Add(strTableName)
        ' ZweiteTabelle is dropped first because its foreign key points at ErsteTabelle. In SQL, a
        ' table that a foreign key still points at cannot be dropped.
        iErr = ODbCom.DropTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, strarTableNames)
        strTableName = "ErsteTabelle"
        ' Clearing the list stops the second call from also naming the table that was just
        ' dropped.
        strarTableNames.Clear()
        strarTableNames.Add(strTableName)
        iErr = ODbCom.DropTable(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, strarTableNames)
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim ODbCom As New CDbCom
        Dim bIsIndex As Boolean
        Dim strTableName As String
        Dim strarTableNames As New ArrayList
        Dim strarIndexNames As New ArrayList
        strTableName = "ZweiteTabelle"
        strarTableNames.Add(strTableName)
        ' IsIndex receives a table and column pair here, not an index name.
        strarIndexNames.Add(strTableName)
        strarIndexNames.Add(g_strColID)
        bIsIndex = ODbCom.IsIndex(CDbCom.g_Providernummer, CDbCom.g_ProviderSystemName, CDbCom.g_ConnectionString, strarTableNames, strarIndexNames)
        ' The result is shown as the button's own caption, for example "<column> Index? True".
        Button10.Text = "" & g_strColID & " Index? " & bIsIndex
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        Me.Close()
    End Sub

    Private Sub FormFKTest_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
End Class
