Imports System.Reflection
Imports Renlarex.OfficeLine.Data.Entities.Main
Imports Renlarex.OfficeLine.Engine

''' <summary>
''' A Mandant without session or database: its company settings are served from an in-memory
''' list, so code that only reads settings runs as in the program.
''' </summary>
Friend Module InMemoryMandant

    ''' <summary>
    ''' Finds private fields declared on the object's own runtime type only; a field declared on a
    ''' base type would not be found and SetValue would fail.
    ''' </summary>
    Private Sub SetField(ByVal target As Object, ByVal name As String, ByVal value As Object)
        target.GetType().GetField(name, BindingFlags.Instance Or BindingFlags.NonPublic).SetValue(target, value)
    End Sub

    ''' <summary>
    ''' Keys are property ids and values are their stored texts.
    ''' </summary>
    Public Function Create(ByVal settings As IDictionary(Of Integer, String)) As Mandant
        ' One Mandant id is shared by every setting item, the settings object and the Mandant.
        Const id As Short = 1
        Dim cache As New MandantenSet()
        For Each setting In settings
            ' Each setting becomes one item for Mandant id 1, with the text in Wert.
            cache.Add(New MandantenItem(setting.Key, 0, id, "*") With {.Wert = setting.Value})
        Next

        Dim propertyManager = Uninitialized(Of PropertyManager)()
        Dim allUsers = Uninitialized(Of PropertiesAllUsers)()
        SetField(allUsers, "_parent", propertyManager)
        SetField(allUsers, "_mandantId", id)
        ' Marks the settings as already loaded, so reads are served from the cache set below.
        SetField(allUsers, "_loaded", True)
        SetField(allUsers, "_mandantPropertyCache", cache)
        SetField(allUsers, "_notExistingMandantenItems", New Dictionary(Of String, Boolean))
        Dim cacheField = GetType(PropertiesAllUsers).GetField("_firstLevelCache", BindingFlags.Instance Or BindingFlags.NonPublic)
        ' The cache's type is taken from the field itself and created with nonPublic True, so it
        ' does not need to be named or public here.
        cacheField.SetValue(allUsers, Activator.CreateInstance(cacheField.FieldType, True))
        SetField(propertyManager, "_propertiesAllUsers", allUsers)

        Dim factory = Uninitialized(Of ObjectFactory)()
        SetField(factory, "_propertyManager", propertyManager)

        ' Only the id and the object factory are set, so only code that reads settings through the
        ' factory's property manager can run.
        Dim mandant = Uninitialized(Of Mandant)()
        SetField(mandant, "_mandantID", id)
        SetField(mandant, "_objectFactory", factory)
        Return mandant
    End Function

End Module
