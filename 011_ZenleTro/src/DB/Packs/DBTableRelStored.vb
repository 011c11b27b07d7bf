Imports zenleTro.DB.DBSrc

Namespace DB.Packs
    ''' <summary>
    ''' A table relation stored in a pack by the DB names of its tables, so that it can be created
    ''' again in the database of the page the pack is unpacked onto.
    ''' </summary>
    <Serializable()>
    Public Class DBTableRelStored

        Public Property Table1Name As String
        Public Property Table2Name As String
        Public Property RelationType As EnuDBTableRelation
        Public Property Important As Boolean

        Public Sub New()
        End Sub

        Public Sub New(relation As DBTableRelation)
            If relation Is Nothing Then Return
            If relation.Table1 IsNot Nothing Then Table1Name = relation.Table1.DBName
            If relation.Table2 IsNot Nothing Then Table2Name = relation.Table2.DBName
            RelationType = relation.Type
            Important = relation.Important
        End Sub

        ''' <summary>
        ''' Creates the relation in db (the main database when Nothing) unless both tables are not
        ''' found or a relation between them already exists.
        ''' </summary>
        Public Function RecreateRelation(db As DBDatabase) As DBTableRelation
            If db Is Nothing Then db = DBDatabase.MainDB
            If db Is Nothing Then Return Nothing
            Dim t1 As DBTable = db.FindTableByDBName(Table1Name)
            Dim t2 As DBTable = db.FindTableByDBName(Table2Name)
            Return DBTableRelation.CreateRelationIfNotExists(t1, t2, RelationType, Important, False, db)
        End Function

        ''' <summary>
        ''' Follows the renaming of a table while the pack is deserialized.
        ''' </summary>
        Public Sub OnModifyTableName(origName As String, newName As String)
            If Table1Name = origName Then Table1Name = newName
            If Table2Name = origName Then Table2Name = newName
        End Sub

    End Class
End Namespace
