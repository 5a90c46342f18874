Option Strict On
Option Explicit On


Imports System.Data.OleDb
Imports System.Xml


Module modDataIntegrity

    Private strType_ID_DELETE As String
    Private dsTypes As DataSet = New DataSet()


    ''' <summary>
    ''' Loads the file's data into dsTypes. It is cleared first so that Merge does not add the
    ''' file's rows on top of rows already held. Any failure is passed on to the caller.
    ''' </summary>
    Public Sub LoadDataSet()

        Try

            'Make sure the dataset is cleared before use
            dsTypes.Clear()

            'Fill the dataset with the data
            dsTypes.Merge(FillDataSet())

        Catch ex As Exception
            Throw ex

        End Try

    End Sub


    ''' <summary>
    ''' Both branches set strDeleted_Type_ID, so callers can use it after this returns either way.
    ''' </summary>
    Public Function Default_Types() As Boolean
        '---Used to check that "DELETE" type is present in file.
        '---If not, it is added to the file.


        LoadDataSet()

        ' Returns True if the DELETE type exists
        ' Returns False if the DELETE type did not exist before.  
        ' It has now been added by this function.

        Dim xmlDoc As XmlDocument
        Dim xmlReader As XmlTextReader
        Dim newXmlDocFrag As XmlDocumentFragment
        Dim strXML As String
        Dim dv As DataView
        Dim intResultsDV As Integer
        Dim boolResult As Boolean

        dv = New DataView(dsTypes.Tables("TYPES"))
        dv.RowFilter = "type = 'DELETE'"
        intResultsDV = dv.Count()

        If intResultsDV > 0 Then

            'A result was found in the DataView
            'Therefore, the general DELETE type was already present in file
            strDeleted_Type_ID = CType(dv.Item(0).Row(0), String)
            boolResult = True

        Else

            strType_ID_DELETE = GenerateID("DAT", "15")
            strDeleted_Type_ID = strType_ID_DELETE

            xmlDoc = New XmlDocument
            xmlReader = New XmlTextReader(g_DataPath)
            ' External DTDs and entities are not fetched while the file is read.
            xmlReader.XmlResolver = Nothing

            xmlReader.Read()
            xmlDoc.Load(xmlReader)
            xmlReader.Close()

            strXML = "<TYPES><TYPE_ID>" & strType_ID_DELETE & "</TYPE_ID>" & _
                    "<TYPE>DELETE</TYPE></TYPES>"

            newXmlDocFrag = xmlDoc.CreateDocumentFragment
            newXmlDocFrag.InnerXml = strXML
            'Add the new type entry to the XML file
            xmlDoc.DocumentElement.AppendChild(newXmlDocFrag)

            xmlDoc.Save(g_DataPath)

            ' Reload so that dsTypes holds the entry just saved.
            LoadDataSet()

            'The DELETE type did not exist before
            boolResult = False

        End If

        dv.Dispose()
        Return boolResult

    End Function


    Public Function Does_ID_Exist(ByVal strTable As String, _
                                 ByVal strIDColumn As String, _
                                 ByVal strIDValue As String, _
                                 ByVal ds As DataSet) As Boolean

        LoadDataSet()

        Dim dv As DataView
        Dim intResultsDV As Integer
        Dim boolResult As Boolean

        dv = New DataView(ds.Tables(strTable))
        'Filter statment: e.g. "select * from GROUPS where GROUP_ID = 'GRP000001'"
        dv.RowFilter = strIDColumn & "=" & "'" & Replace(strIDValue, "'", "''") & "'"
        intResultsDV = dv.Count()

        If intResultsDV > 0 Then
            boolResult = True
        Else
            boolResult = False
        End If

        dv.Dispose()
        Return boolResult

    End Function

End Module
