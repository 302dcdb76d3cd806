' Wraps the Salesforce SOAP service held in globalSForce: it logs in, builds sObject records from
' parallel field-name and value arrays, and creates, updates, deletes, queries and retrieves them.
' Each record carries its fields as XmlElement nodes in sObject.Any, one per field. Query results
' are read back from the same Any arrays into DataTables, CSV text or ID lists. Login must run
' first, because it points the shared service at the session's server URL and sets the session
' header that every later call sends. The nested Batch classes buffer records and flush them in
' one call when a count is reached, and SelectIntoDataSetX runs a paged query on a background
' thread while exposing progress through public fields.
Imports System.Xml
Imports System.Web.Services.Protocols
Imports System.Threading
Imports SendToSalesforce.Sforce30


Public Class sForceDT

    ''' <summary>
    ''' Exposed read-only through ResultDataSet and starts as an empty DataSet.
    ''' </summary>
    Dim m_ResultDataSet As New DataSet

    ''' <summary>
    ''' Reads and writes the batch size on the shared service's query options. Login replaces those
    ''' options with a new QueryOptions, so a value set here before Login is lost.
    ''' </summary>
    Public Property BatchSize() As Int32
        Get
            BatchSize = globalSForce.QueryOptionsValue.batchSize
        End Get
        Set(ByVal Value As Int32)
            globalSForce.QueryOptionsValue.batchSize = Value
        End Set
    End Property
    ''' <summary>
    ''' Under XmlSerializer rules the batchSize value above is sent only while this flag is True, so
    ''' both are set together, after Login.
    ''' </summary>
    Public Property BatchSizeSpecified() As Boolean
        Get
            BatchSizeSpecified = globalSForce.QueryOptionsValue.batchSizeSpecified
        End Get
        Set(ByVal Value As Boolean)
            globalSForce.QueryOptionsValue.batchSizeSpecified = Value
        End Set
    End Property
    Public ReadOnly Property ResultDataSet() As DataSet
        Get
            ResultDataSet = m_ResultDataSet
        End Get
    End Property

    ''' <summary>
    ''' Logs in and prepares the shared service for every later call. If login or the session setup
    ''' throws, Exit Function leaves the Function's default Boolean result, False. True comes back
    ''' only after both steps complete.
    ''' </summary>
    Public Function Login(ByVal UserName As String, ByVal Password As String) As Boolean
        Dim loginResult As Sforce30.LoginResult
        Dim callOptions As New Sforce30.CallOptions

        ' Identifies the calling client in each request through the CallOptions header.
        callOptions.client = "DemandTools/1.0"
        ' A fresh session header is installed before login and filled with the new session id once
        ' login returns.
        globalSForce.SessionHeaderValue = New Sforce30.SessionHeader

        'Override the sForce service options with DemandTools defaults
        globalSForce.CallOptionsValue = callOptions


        Try
            ' A custom endpoint from the Proxy settings receives the login.
            If globalEndpointURL <> "" Then globalSForce.Url = globalEndpointURL
            loginResult = globalSForce.login(UserName, Password)
        Catch se As SoapHeaderException
            Exit Function
        Catch err As Exception
            Exit Function
        End Try
        Try

            ' Later calls must go to the server URL returned by login rather than the login
            ' endpoint, and the session id goes into the header that each request sends.
            globalSForce.Url = loginResult.serverUrl
            globalSForce.SessionHeaderValue.sessionId = loginResult.sessionId

            ' Resets query options, which discards any BatchSize set earlier.
            globalSForce.QueryOptionsValue = New QueryOptions

        Catch err As Exception
            Exit Function
        End Try

        'If everthing works fine return true.
        Return True

    End Function

    ''' <summary>
    ''' Uploads a local file as an Attachment record under parent id, with showName as its Name and
    ''' the file's bytes base64-encoded into Body. The file is read before the Try, so read errors
    ''' reach the caller; only errors from create give False.
    ''' </summary>
    Public Function loadAttachement(ByVal id As String, ByVal filename As String, ByVal showName As String) As Boolean

        Dim myDOM As New XmlDocument
        Dim v_Xml() As XmlElement
        Dim myInserts(0) As Sforce30.sObject
        Dim record As Sforce30.sObject
        ' Three slots, indexes 0 to 2, one per Attachment field.
        ReDim Preserve v_Xml(2)
        v_Xml(0) = myDOM.CreateElement("ParentId")
        v_Xml(0).InnerText = id
        v_Xml(1) = myDOM.CreateElement("Name")
        v_Xml(1).InnerText = showName
        v_Xml(2) = myDOM.CreateElement("Body")
        v_Xml(2).InnerText = getFileBase64String(filename)

        record = New Sforce30.sObject
        record.type = "Attachment"
        record.Any = v_Xml

        myInserts(0) = record
        Try
            globalSForce.create(myInserts)
        Catch se As SoapException
            Return False
        Catch err As Exception
            Return False
        End Try
        ' True means only that create returned without throwing. The per-record results
        ' are not examined.
        Return True

    End Function
    ' GetSearchResults
    ' Give a SOSL string, return a dataset filled with results
    ' Returns Nothing if there is an error
    Public Function GetSearchResults(ByVal SOSL As String) As DataSet
        Try
            Dim sResult As Sforce30.SearchResult = globalSForce.search(SOSL)
            ' The raw SearchResult is handed to sfutil.search2DataSet, and an exception thrown
            ' there also yields Nothing.
            GetSearchResults = sfutil.search2DataSet(sResult)
        Catch se As SoapException
            GetSearchResults = Nothing
        Catch err As Exception
            GetSearchResults = Nothing
        End Try
    End Function

    ' UpdateObjectsFromIDs
    ' Updates a list of Item into Salesforce
    ' update a find list of ID, and update fields for each ID
    Public Sub UpdateObjectsFromIDs(ByVal tableName As String, ByVal ids() As String, _
                                    ByVal flist() As String, ByVal dlist() As String, _
                                    ByVal ErrorPrefix As String, Optional ByVal nullList() As String = Nothing)
        Dim Index As Integer
        Dim j As Integer
        Dim updateIDx As Integer
        Dim chunkIds() As String
        Dim myDOM As New XmlDocument
        Dim v_Xml() As XmlElement
        Dim record As Sforce30.sObject
        Dim myUpdates() As Sforce30.sObject
        ' Sends the ids in chunks of globalUpdateMax records per update call, and every record in
        ' the run gets the same field values and the same fieldsToNull. With 5 ids and a chunk
        ' size of 2, updateIDx takes 0, 2 and 4, giving chunks of ids 0-1, 2-3 and 4. Exceptions
        ' from update are not caught and stop the remaining chunks. dlist is read at flist's
        ' indexes, so it needs at least as many entries.
        For updateIDx = 0 To UBound(ids) Step globalUpdateMax
            ReDim chunkIds(0)
            For j = updateIDx To Math.Min(UBound(ids), updateIDx + globalUpdateMax - 1)
                ' ReDim Preserve grows chunkIds one slot per id, so its upper bound ends at the
                ' chunk size minus one.
                ReDim Preserve chunkIds(j - updateIDx)
                chunkIds(j - updateIDx) = ids(j)
            Next
            If Not (IsNothing(flist)) Then
                ' The element array is rebuilt for each chunk and shared by every record in that
                ' chunk through record.Any.
                ReDim v_Xml(UBound(flist))
                For Index = 0 To UBound(flist)
                    v_Xml(Index) = myDOM.CreateElement(flist(Index))
                    v_Xml(Index).InnerText = dlist(Index)
                Next
            End If
            ReDim myUpdates(UBound(chunkIds))
            For Index = 0 To UBound(chunkIds)
                record = New Sforce30.sObject
                record.type = tableName
                record.Id = chunkIds(Index)
                If Not (IsNothing(flist)) Then
                    record.Any = v_Xml
                End If
                If Not (IsNothing(nullList)) Then
                    record.fieldsToNull = nullList
                End If
                myUpdates(Index) = record
            Next
            ' The SaveResults are discarded, so per-record failures are not passed back to the
            ' caller.
            globalSForce.update(myUpdates)
        Next updateIDx
    End Sub



    ' UpdateObjects
    ' Updates a item in Salesforce
    ' can be a find or a ID
    Public Sub UpdateObjects(ByVal tableName As String, ByVal idValue As String, _
                            ByVal idField As String, ByVal FieldType As String, _
                            ByVal flist() As String, ByVal dlist() As String, _
                            ByVal ErrorPrefix As String, Optional ByVal nullList() As String = Nothing)
        Dim Index As Integer
        Dim myDOM As New XmlDocument
        Dim v_Xml() As XmlElement
        Dim record As Sforce30.sObject

        Dim myUpdates() As Sforce30.sObject
        Dim updateIds() As String
        Dim sQuery As String


        ' When idField is Id in any case, idValue is used directly as the one record id. Otherwise
        ' a query finds every tableName record whose idField equals idValue, and all of them
        ' receive the same update.
        If idField.ToLower = "id" Then
            ReDim updateIds(0)
            updateIds(0) = idValue
        Else
            ' need to run a select
            sQuery = "Select Id From " + tableName + " Where " + idField
            ' FieldType chooses how idValue is written as a literal. For system.double a numeric
            ' value stays unquoted and a whole number gets .0 appended: 42 becomes = 42.0, 3.5
            ' stays = 3.5, and abc is quoted as = 'abc'. The true case is reached when a Boolean
            ' True is passed and arrives as the string True, as from MoveObjectToMaster. It quotes
            ' like the string case.
            Select Case FieldType.ToLower
                Case "system.string"
                    sQuery = sQuery + " = '" + EscapeSoqlValue(idValue) + "'"
                Case "system.double"
                    If Not IsSoqlNumber(idValue) Then
                        sQuery = sQuery + " = '" + EscapeSoqlValue(idValue) + "'"
                    ElseIf idValue.IndexOfAny(".eE".ToCharArray()) >= 0 Then
                        sQuery = sQuery + " = " + idValue
                    Else
                        sQuery = sQuery + " = " + idValue + ".0"
                    End If
                Case "true"
                    sQuery = sQuery + " = '" + EscapeSoqlValue(idValue) + "'"
                Case Else
                    sQuery = sQuery + " = '" + EscapeSoqlValue(idValue) + "'"
            End Select

            ' getIdsFromQuery returns Nothing when the query throws or matches nothing, and that
            ' skips the whole update below.
            updateIds = getIdsFromQuery(sQuery)
        End If

        If Not (IsNothing(updateIds)) Then
            If Not (IsNothing(flist)) Then
                ' One element array is built and shared by all records in this update.
                ReDim v_Xml(UBound(flist))
                For Index = 0 To UBound(flist)
                    v_Xml(Index) = myDOM.CreateElement(flist(Index))
                    v_Xml(Index).InnerText = dlist(Index)
                Next
            End If
            ReDim myUpdates(UBound(updateIds))
            For Index = 0 To UBound(updateIds)
                record = New Sforce30.sObject
                record.type = tableName
                record.Id = updateIds(Index)
                If Not (IsNothing(flist)) Then
                    record.Any = v_Xml
                End If
                If Not (IsNothing(nullList)) Then
                    record.fieldsToNull = nullList
                End If
                myUpdates(Index) = record
            Next

            ' Sent in chunks of globalUpdateMax, as UpdateObjectsFromIDs does.
            For Index = 0 To UBound(myUpdates) Step globalUpdateMax
                ' Skip and Take slice the built array: with 5 records and a chunk size of 2, the
                ' calls carry 2, 2 and 1 records.
                globalSForce.update(myUpdates.Skip(Index).Take(globalUpdateMax).ToArray())
            Next
        End If
    End Sub

    ' InsertObject
    ' Inserts a new item into Salesforce and returns its ID
    ' Returns an empty string if there is an error
    Public Function InsertObject(ByVal tableName As String, ByVal flist() As String, _
                                 ByVal dlist() As String, ByVal ErrorPrefix As String, _
                                 Optional ByVal nullList() As String = Nothing) As String
        Dim Index As Integer
        Dim results() As Sforce30.SaveResult
        Dim myDOM As New XmlDocument
        Dim v_Xml() As XmlElement
        Dim record As Sforce30.sObject
        Dim myInserts(0) As Sforce30.sObject

        ' UBound is taken of flist, so flist must not be Nothing, and dlist is read at the same
        ' indexes.
        ReDim Preserve v_Xml(UBound(flist))
        For Index = 0 To UBound(flist)
            v_Xml(Index) = myDOM.CreateElement(flist(Index))
            v_Xml(Index).InnerText = dlist(Index)
        Next

        record = New Sforce30.sObject
        record.type = tableName
        record.Any = v_Xml
        If Not (IsNothing(nullList)) Then
            record.fieldsToNull = nullList
        End If
        myInserts(0) = record
        Try
            results = globalSForce.create(myInserts)
        Catch se As SoapException
            Return ""
        Catch err As Exception
            Return ""
        End Try
        ' Only one record is sent, so the single SaveResult at index 0 supplies the returned id.
        Return results(0).id

    End Function


    ''' <summary>
    ''' Buffers insert records and creates them batchSize at a time. The caller must call
    ''' forceInsert after the last add to send a partial batch. Created ids accumulate in keyList in
    ''' result order and extraKeyList holds each add's extraKey, so when every flush returns one
    ''' result per record, equal indexes in the two lists belong to the same add call.
    ''' </summary>
    Public Class BatchInsertObjects

        Dim m_tableName As String = ""
        ''' <summary>
        ''' Grows by one entry per SaveResult across all flushes and is never reset, so its indexes
        ''' count from the first record ever added.
        ''' </summary>
        Dim m_keyList() As String

        ''' <summary>
        ''' Gets one entry per addInsertObject call, in call order, with an empty string when no
        ''' extraKey is given.
        ''' </summary>
        Dim m_extraKeyList() As String
        Dim extraKeyListIndex As Integer = 0

        Dim keyListIndex As Integer = 0
        ''' <summary>
        ''' Default flush size: addInsertObject sends the buffer as soon as it holds this many
        ''' records.
        ''' </summary>
        Dim m_batchSize As Integer = 200
        Dim m_insertObjects() As Sforce30.sObject
        Dim insertObjectIndex As Integer = 0

        Public Property tableName() As String
            Get
                Return m_tableName
            End Get
            Set(ByVal value As String)
                m_tableName = value
            End Set
        End Property

        Public Property batchSize() As Integer
            Get
                Return m_batchSize
            End Get
            Set(ByVal value As Integer)
                m_batchSize = value
            End Set
        End Property

        Public ReadOnly Property keyList() As String()
            Get
                Return m_keyList
            End Get
        End Property

        Public ReadOnly Property extraKeyList() As String()
            Get
                Return m_extraKeyList
            End Get
        End Property

        ''' <summary>
        ''' Builds one record from the parallel flist and dlist arrays and appends it to the buffer.
        ''' The record type is copied from tableName here, so tableName must be set before the first
        ''' add. Reaching batchSize triggers forceInsert, and its exceptions reach the caller of
        ''' this method.
        ''' </summary>
        Public Function addInsertObject(ByVal flist() As String, _
                                        ByVal dlist() As String, _
                                        Optional ByVal nulllist() As String = Nothing, _
                                        Optional ByVal extraKey As String = "")

            Dim Index As Integer
            Dim myDOM As New XmlDocument
            Dim v_Xml() As XmlElement
            Dim record As Sforce30.sObject


            ReDim Preserve m_extraKeyList(extraKeyListIndex)
            m_extraKeyList(extraKeyListIndex) = extraKey
            extraKeyListIndex += 1

            'create the Xml elements

            ReDim Preserve v_Xml(UBound(flist))
            For Index = 0 To UBound(flist)
                v_Xml(Index) = myDOM.CreateElement(flist(Index))
                v_Xml(Index).InnerText = dlist(Index)
            Next

            record = New Sforce30.sObject
            record.type = tableName
            record.Any = v_Xml
            If Not (IsNothing(nulllist)) Then
                record.fieldsToNull = nulllist
            End If
            ' The buffer grows by one slot per record, and forceInsert sets it back to Nothing.
            ReDim Preserve m_insertObjects(insertObjectIndex)
            m_insertObjects(insertObjectIndex) = record
            insertObjectIndex += 1
            If insertObjectIndex >= m_batchSize Then
                forceInsert()
            End If
        End Function

        ''' <summary>
        ''' Sends every buffered record in one create call and appends the resulting ids to keyList,
        ''' writing Error for a result with no id. An empty buffer returns at once. The buffer is
        ''' cleared only after create returns, so when create throws the records stay buffered and
        ''' the exception reaches the caller.
        ''' </summary>
        Public Sub forceInsert()
            Dim Index As Integer
            If insertObjectIndex = 0 Then
                Exit Sub
            End If
            Dim results As Sforce30.SaveResult() = globalSForce.create(m_insertObjects)

            For Index = 0 To results.Length - 1
                ReDim Preserve m_keyList(keyListIndex)
                Dim sResults As String
                sResults = results(Index).id
                If IsNothing(sResults) Then
                    ' we got an error
                    m_keyList(keyListIndex) = "Error"
                Else
                    m_keyList(keyListIndex) = sResults
                End If
                keyListIndex += 1
            Next
            ' The array and the count are cleared together, so the next add starts a fresh buffer
            ' at index 0.
            m_insertObjects = Nothing
            insertObjectIndex = 0
        End Sub
    End Class

    ''' <summary>
    ''' Buffers update records keyed by id and sends them batchSize at a time; forceUpdate must be
    ''' called after the last add to send the rest.
    ''' </summary>
    Public Class BatchUpdateObjects

        Dim m_tableName As String = ""
        Dim m_batchSize As Integer = 200
        Dim m_updateObjects() As Sforce30.sObject
        Dim updateObjectIndex As Integer = 0

        Public Property tableName() As String
            Get
                Return m_tableName
            End Get
            Set(ByVal value As String)
                m_tableName = value
            End Set
        End Property

        Public Property batchSize() As Integer
            Get
                Return m_batchSize
            End Get
            Set(ByVal value As Integer)
                m_batchSize = value
            End Set
        End Property


        ''' <summary>
        ''' Builds an update for idValue, with field values from flist and dlist when flist is given
        ''' and fields to clear from nulllist. tableName is copied into the record here, so it must
        ''' be set first.
        ''' </summary>
        Public Function addUpdateObject(ByVal idValue As String, _
                                        ByVal flist() As String, _
                                        ByVal dlist() As String, _
                                        Optional ByVal nulllist() As String = Nothing)
            Dim Index As Integer
            Dim myDOM As New XmlDocument
            Dim v_Xml() As XmlElement
            Dim record As Sforce30.sObject

            If Not (IsNothing(flist)) Then
                ReDim Preserve v_Xml(UBound(flist))
                For Index = 0 To UBound(flist)
                    v_Xml(Index) = myDOM.CreateElement(flist(Index))
                    v_Xml(Index).InnerText = dlist(Index)
                Next
            End If

            record = New Sforce30.sObject
            record.type = tableName
            record.Id = idValue
            If Not (IsNothing(flist)) Then
                record.Any = v_Xml
            End If
            If Not (IsNothing(nulllist)) Then
                record.fieldsToNull = nulllist
            End If
            ReDim Preserve m_updateObjects(updateObjectIndex)
            m_updateObjects(updateObjectIndex) = record
            updateObjectIndex += 1
            If updateObjectIndex >= m_batchSize Then
                forceUpdate()
            End If
        End Function

        ''' <summary>
        ''' Sends the buffer in one update call and shows errors in a message box rather than
        ''' throwing. The buffer and count are reset only after update returns, so records from a
        ''' failed call stay buffered and are sent again with the next flush.
        ''' </summary>
        Public Sub forceUpdate()
            Try
                If updateObjectIndex = 0 Then
                    Exit Sub
                End If
                globalSForce.update(m_updateObjects)
                m_updateObjects = Nothing
                updateObjectIndex = 0
            Catch se As SoapException
                MsgBox(se.Message)
            Catch err As Exception
                MsgBox("Error" + err.Message)
            End Try
        End Sub
    End Class

    ''' <summary>
    ''' Buffers sObjects built by the caller and updates them batchSize at a time. Here exceptions
    ''' from update reach the caller, and the buffer is kept when they do.
    ''' </summary>
    Public Class BatchUpdateSObjects

        Dim m_batchSize As Integer = 200
        Dim m_updateObjects() As Sforce30.sObject
        Dim updateObjectIndex As Integer = 0

        Public Property batchSize() As Integer
            Get
                Return m_batchSize
            End Get
            Set(ByVal value As Integer)
                m_batchSize = value
            End Set
        End Property

        ''' <summary>
        ''' The object is stored as given, with its type, Id and fields all coming from the caller.
        ''' </summary>
        Public Function addUpdateSObject(ByVal UpSObjects As Sforce30.sObject)

            ReDim Preserve m_updateObjects(updateObjectIndex)
            m_updateObjects(updateObjectIndex) = UpSObjects
            updateObjectIndex += 1
            If updateObjectIndex >= m_batchSize Then
                forceUpdate()
            End If
        End Function

        Public Sub forceUpdate()

            If updateObjectIndex = 0 Then
                Exit Sub
            End If

            globalSForce.update(m_updateObjects)
            m_updateObjects = Nothing
            updateObjectIndex = 0

        End Sub

    End Class

    ''' <summary>
    ''' Buffers record ids and deletes them batchSize at a time; forceDelete must be called after
    ''' the last add to send the rest. Delete results are discarded, and an exception reaches the
    ''' caller with the ids still buffered.
    ''' </summary>
    Public Class BatchDeleteObjects

        Dim m_tableName As String = ""
        Dim m_batchSize As Integer = 200
        Dim m_deleteObjects() As String
        Dim deleteObjectIndex As Integer = 0

        Public Property tableName() As String
            Get
                Return m_tableName
            End Get
            Set(ByVal value As String)
                m_tableName = value
            End Set
        End Property

        Public Property batchSize() As Integer
            Get
                Return m_batchSize
            End Get
            Set(ByVal value As Integer)
                m_batchSize = value
            End Set
        End Property

        Public Function addDeleteObject(ByVal idValue As String)

            ReDim Preserve m_deleteObjects(deleteObjectIndex)
            m_deleteObjects(deleteObjectIndex) = idValue
            deleteObjectIndex += 1
            If deleteObjectIndex >= m_batchSize Then
                forceDelete()
            End If
        End Function

        Public Sub forceDelete()
            If deleteObjectIndex = 0 Then
                Exit Sub
            End If
            globalSForce.delete(m_deleteObjects)
            m_deleteObjects = Nothing
            deleteObjectIndex = 0
        End Sub
    End Class
    ''' <summary>
    ''' Runs a query on a background thread and adds each returned record as a row to a table of a
    ''' DataSet supplied by the caller. The caller sets the IDS_ fields, calls SelectIntoDataSet,
    ''' then polls IDS_Done, IDS_curCount and IDS_totalCount for progress. killSelect aborts the
    ''' thread.
    ''' </summary>
    Public Class SelectIntoDataSetX
        Inherits sForceDT

        Dim sThread As Thread
        ''' <summary>
        ''' The table named IDS_inTable in this DataSet needs an id column and a column for each
        ''' pulled field that arrives. Otherwise setting the row value throws and the load ends
        ''' early.
        ''' </summary>
        Public IDS_InDataSet As DataSet
        Public IDS_inTable As String
        Public IDS_SqlString As String
        ''' <summary>
        ''' Holds the 1-based number of the last row added, so it reaches IDS_totalCount once every
        ''' record is read.
        ''' </summary>
        Public IDS_curCount As Integer
        Public IDS_totalCount As Integer
        Public IDS_pullFields() As String
        ''' <summary>
        ''' Becomes True when the load ends, whether it finished or stopped on an exception, and it
        ''' does not tell the two apart.
        ''' </summary>
        Public IDS_Done As Boolean = False
        ''' <summary>
        ''' Set once when the object is created, not when the thread starts.
        ''' </summary>
        Public IDS_startTime As Date = Now


        Sub SelectIntoDataSet()
            sThread = New Thread(AddressOf SelectIntoDataSet_sub)
            sThread.Name = "SelectIntoDataSet"
            sThread.Start()
        End Sub
        Sub killSelect()
            ' Thread.Abort raises a ThreadAbortException in the worker, which its general Catch
            ' handles by setting IDS_Done.
            sThread.Abort()
        End Sub
        Private Sub SelectIntoDataSet_sub()
            Dim ContinueSearch As Boolean = True
            Dim nextSearchIndex As Integer = 1
            IDS_Done = False
            Dim rootElem As Sforce30.sObject
            Dim qRes As Sforce30.QueryResult
            Dim objvXml() As XmlElement
            Dim i As Integer
            Dim j As Integer
            Dim objDataRow As DataRow
            Dim objDataTable As DataTable

            Try
                objDataTable = IDS_InDataSet.Tables(IDS_inTable)
                qRes = globalSForce.query(IDS_SqlString)
                ' size is the server's total count for the whole query across all pages, so
                ' progress can be shown before later pages arrive.
                IDS_totalCount = qRes.size
                If IDS_totalCount < 1 Then
                    ContinueSearch = False
                End If
                While ContinueSearch

                    For i = 0 To qRes.records.GetUpperBound(0)
                        rootElem = qRes.records(i)
                        objvXml = rootElem.Any
                        ' NewRow takes the table's schema, but the row joins the table only at
                        ' Rows.Add.
                        objDataRow = objDataTable.NewRow()
                        For j = 0 To objvXml.Length - 1
                            ' Only fields named in IDS_pullFields with non-empty text are copied,
                            ' and the rest stay DBNull in the new row.
                            If inListArray(objvXml(j).LocalName, IDS_pullFields, False) AndAlso objvXml(j).InnerText.Length > 0 Then
                                objDataRow(objvXml(j).LocalName) = objvXml(j).InnerText
                            End If
                        Next j
                        'Add Id to Data Set
                        objDataRow("id") = rootElem.Id
                        objDataTable.Rows.Add(objDataRow)
                        IDS_curCount = nextSearchIndex
                        nextSearchIndex = nextSearchIndex + 1
                    Next i

                    If qRes.done = True Then
                        ContinueSearch = False
                    Else
                        ' queryMore fetches the next page with the current page's locator, and the
                        ' loop ends after the page whose done flag is True.
                        qRes = globalSForce.queryMore(qRes.queryLocator)
                    End If
                End While
            Catch se As SoapException
                IDS_Done = True
                Exit Sub
            Catch err As Exception
                IDS_Done = True
                Exit Sub
            End Try
            IDS_Done = True
        End Sub
    End Class

    '  This function copies the data from the SObject into
    '  a dataTable with the same field names

    Private Sub sObject2DataSet(ByRef sObj() As Sforce30.sObject, ByRef sDatSet As DataSet, ByVal tableName As String)
        Dim objfInd As Integer
        Dim objDataRow As DataRow
        Dim objDataTable As DataTable
        Dim objvXml() As XmlElement
        Dim rootElem As Sforce30.sObject

        ' Each sObject becomes one new row. A field is set only when the table has a column of
        ' that name and the text is non-empty, and Id is copied when an Id column exists.
        ' AcceptChanges at the end marks the added rows Unchanged, so GetChanges will not report
        ' them as added.
        objDataTable = sDatSet.Tables(tableName)
        For Each rootElem In sObj
            objDataRow = objDataTable.NewRow()
            objvXml = rootElem.Any
            If (colExists(objDataTable, "Id")) Then objDataRow("Id") = rootElem.Id
            For objfInd = 0 To objvXml.Length - 1
                If (objvXml(objfInd).InnerText <> "") And colExists(objDataTable, objvXml(objfInd).LocalName) Then
                    objDataRow(objvXml(objfInd).LocalName) = objvXml(objfInd).InnerText
                End If
            Next objfInd
            objDataTable.Rows.Add(objDataRow)
        Next
        objDataTable.AcceptChanges()
        sDatSet.AcceptChanges()
    End Sub

    ' CloneSfObjs
    '   This function takes a field and does a search on the sforce object in the table
    '   specified and returns a SforceObj array with all values matched replaced
    Private Function cloneSfObjs(ByVal tableName As String, ByVal searchField As String, ByVal searchVal As String, _
      ByVal replaceVal As String, ByVal fieldList As String, Optional ByVal MasterOwnerId As String = "") As Sforce30.sObject()
        Dim ContinueSearch As Boolean = True
        Dim rootElem As Sforce30.sObject
        Dim objIndex As Integer = 0
        Dim myDOM As New XmlDocument
        Dim fieldIndex As Integer
        Dim v_Xml() As XmlElement
        Dim objvXml As XmlElement
        Dim record As Sforce30.sObject
        Dim clones() As Sforce30.sObject
        Dim k As Integer
        Dim j As Integer

        Dim sQuery As String
        Dim qRes As Sforce30.QueryResult

        ' Finds every tableName record whose searchField equals searchVal, quoted and escaped, and
        ' reads the comma-separated fields in fieldList.
        sQuery = "SELECT " & fieldList & " FROM " & tableName & _
          " WHERE " & searchField & " = '" & EscapeSoqlValue(searchVal) & "'"
        Try
            qRes = globalSForce.query(sQuery)
        Catch ex As Exception
            Return Nothing
        End Try
        ' With no match the loop is skipped and clones is never assigned, so Nothing is returned,
        ' as when the query throws.
        If qRes.size > 0 Then
            While ContinueSearch
                For k = 0 To qRes.records.GetUpperBound(0)
                    ' ReDim without Preserve gives each record its own new element array, which
                    ' matters because record.Any keeps a reference to it.
                    fieldIndex = 0
                    ReDim v_Xml(fieldIndex)
                    rootElem = qRes.records(k)
                    ' The copy gets no Id, so it describes a new record of the same type instead
                    ' of the original.
                    record = New Sforce30.sObject
                    record.type = tableName
                    For j = 0 To rootElem.Any.GetUpperBound(0)
                        objvXml = rootElem.Any(j)
                        ' A field is copied only when it is listed in fieldList and non-empty. The
                        ' search field takes replaceVal, so a record queried by AccountId = A
                        ' comes back with AccountId set to replaceVal. OwnerId is replaced by
                        ' MasterOwnerId when one is given.
                        If inList(objvXml.LocalName, fieldList) And objvXml.InnerText <> "" Then
                            ReDim Preserve v_Xml(fieldIndex)
                            v_Xml(fieldIndex) = myDOM.CreateElement(objvXml.LocalName)
                            If objvXml.LocalName.ToLower = searchField.ToLower Then
                                v_Xml(fieldIndex).InnerText = replaceVal
                            Else
                                v_Xml(fieldIndex).InnerText = objvXml.InnerText
                            End If
                            If MasterOwnerId <> "" And objvXml.LocalName.ToLower = "ownerid" Then
                                v_Xml(fieldIndex).InnerText = MasterOwnerId
                            End If
                            fieldIndex = fieldIndex + 1
                        End If
                    Next
                    record.Any = v_Xml
                    ReDim Preserve clones(objIndex)
                    clones(objIndex) = record
                    objIndex = objIndex + 1
                Next
                If qRes.done Then
                    ContinueSearch = False
                Else
                    qRes = globalSForce.queryMore(qRes.queryLocator)
                End If
            End While
        End If
        Return clones

    End Function

    ''' <summary>
    ''' Collects the Id of every record the query returns, following queryMore across pages. Returns
    ''' Nothing when the query throws or matches nothing, while an exception from queryMore is not
    ''' caught and reaches the caller.
    ''' </summary>
    Private Function getIdsFromQuery(ByVal qString As String) As String()
        Dim idReturns() As String
        Dim i As Integer = 0
        Dim ContinueSearch As Boolean = True
        Dim qRes As Sforce30.QueryResult
        Try
            qRes = globalSForce.query(qString)
        Catch se As SoapException
            Return Nothing
        Catch err As Exception
            Return Nothing
        End Try
        If qRes.size > 0 Then
            Dim j As Integer
            Dim rootElem As Sforce30.sObject
            While ContinueSearch
                For j = 0 To qRes.records.GetUpperBound(0)
                    rootElem = qRes.records(j)
                    ReDim Preserve idReturns(i)
                    idReturns(i) = rootElem.Id
                    i = i + 1
                Next
                If qRes.done Then
                    ContinueSearch = False
                Else
                    qRes = globalSForce.queryMore(qRes.queryLocator)
                End If
            End While
        End If
        Return idReturns

    End Function

    ''' <summary>
    ''' Builds one line for each error of each failed SaveResult, giving the error's fields joined
    ''' by commas, its message and status code, and the result's id. An array in which every save
    ''' succeeded gives an empty string.
    ''' </summary>
    Public Function getReturnErrors(ByVal sRets() As Sforce30.SaveResult) As String

        Dim retString As String = ""

        For Each sr As Sforce30.SaveResult In sRets
            If Not sr.success Then
                For Each objErr As Sforce30.Error In sr.errors
                    retString = retString & "Error for fields: " & strArray2CSV(objErr.fields, ",") & " Message: " & objErr.message & " Status code: " & objErr.statusCode & "ID: " & sr.id & vbCrLf
                Next
            End If
        Next
        Return retString
    End Function

    ''' <summary>
    ''' Produces the same report as getReturnErrors for an array of DeleteResults.
    ''' </summary>
    Public Function getDeleteReturnErrors(ByVal dRets() As Sforce30.DeleteResult) As String

        Dim retString As String = ""

        For Each dr As DeleteResult In dRets
            If Not dr.success Then
                For Each objErr As Sforce30.Error In dr.errors
                    retString = retString & "Error for fields: " & strArray2CSV(objErr.fields, ",") & " Message: " & objErr.message & " Status code: " & objErr.statusCode & "ID: " & dr.id & vbCrLf
                Next
            End If
        Next
        Return retString

    End Function

    ''' <summary>
    ''' Reads the whole file into memory and returns it base64-encoded, so 3 bytes become 4
    ''' characters. An empty file makes ReDim to -1 give an empty array, and the result is an empty
    ''' string. A missing file throws from the FileStream constructor.
    ''' </summary>
    Private Function getFileBase64String(ByVal objFileName As String) As String

        Dim retBase64String As String = ""
        Dim fileBytes() As Byte
        Dim fileStream As New IO.FileStream(objFileName, IO.FileMode.Open, IO.FileAccess.Read)
        ReDim fileBytes(fileStream.Length - 1)
        fileStream.Read(fileBytes, 0, fileStream.Length)
        fileStream.Close()
        retBase64String = System.Convert.ToBase64String(fileBytes, 0, fileBytes.Length)
        Return retBase64String

    End Function

    ' Escapes a value for use inside a quoted SOQL string literal
    Private Function EscapeSoqlValue(ByVal value As String) As String
        If value Is Nothing Then
            Return value
        End If
        ' Backslashes are doubled before quotes are escaped, so the backslash added before a quote
        ' is not doubled again: O'Br\ien becomes O\'Br\\ien. Nothing passes through unchanged.
        Return value.Replace("\", "\\").Replace("'", "\'")
    End Function

    ' True if the value is a plain number usable as an unquoted SOQL literal
    Private Function IsSoqlNumber(ByVal value As String) As Boolean
        Dim d As Double
        ' Invariant culture with the Float style accepts forms such as 42, -3.5 and 1e3 but
        ' rejects thousands separators.
        Return Double.TryParse(value, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, d)
    End Function

    ' True if the value is a number, boolean or date usable as an unquoted SOQL literal
    Private Function IsSoqlLiteral(ByVal value As String) As Boolean
        Dim b As Boolean
        Dim dt As DateTime
        ' Boolean.TryParse accepts true or false in any case. getOriginalCSVdata writes a value
        ' that passes any of the three checks unquoted.
        Return IsSoqlNumber(value) _
            OrElse Boolean.TryParse(value, b) _
            OrElse DateTime.TryParse(value, Globalization.CultureInfo.InvariantCulture, Globalization.DateTimeStyles.None, dt)
    End Function

    ''' <summary>
    ''' Sets ObjFieldName, by default AccountId, to MasterAccountID, and sets OwnerId to
    ''' MasterOwnerID when one is given. UpdateObjects also uses ObjFieldName as its lookup field,
    ''' so with the default every ObjType record whose AccountId equals ObjID is updated, unless
    ''' ObjFieldName is Id. The True passed as FieldType arrives as the string True, which
    ''' UpdateObjects quotes.
    ''' </summary>
    Public Sub MoveObjectToMaster(ByVal MasterAccountID As String, ByVal ObjType As String, ByVal ObjID As String, _
                                    Optional ByVal MasterOwnerID As String = "", Optional ByVal ObjFieldName As String = "AccountId")

        Dim fieldList(0) As String
        Dim valList(0) As String
        fieldList(0) = ObjFieldName
        valList(0) = MasterAccountID
        If MasterOwnerID <> "" Then
            ReDim Preserve fieldList(1)
            ReDim Preserve valList(1)
            fieldList(1) = "OwnerId"
            valList(1) = MasterOwnerID
        End If
        UpdateObjects(ObjType, ObjID, ObjFieldName, True, fieldList, valList, "Error on move object")

    End Sub

    ''' <summary>
    ''' Sets OwnerId on the single record ObjectID through UpdateObjectsFromIDs, so update
    ''' exceptions reach the caller.
    ''' </summary>
    Public Sub ChangeOwner(ByVal tabName As String, ByVal ObjectID As String, ByVal newOwnerID As String)

        Dim OwnerValue(0) As String
        Dim OwnerField(0) As String
        Dim IDLIST(0) As String
        OwnerField(0) = "OwnerId"
        OwnerValue(0) = newOwnerID
        IDLIST(0) = ObjectID
        UpdateObjectsFromIDs(tabName, IDLIST, OwnerField, OwnerValue, "Ownership change error")
    End Sub
    ''' <summary>
    ''' Copies every objtype record whose ObjFieldName equals ObjectID, with that field set to
    ''' MasterAccountID and OwnerId set to MasterOwnerID when it is non-empty. The SaveResults from
    ''' create are discarded.
    ''' </summary>
    Public Sub CloneAndMoveToMaster(ByVal objtype As String, ByVal ObjFieldName As String, ByVal ObjectID As String, ByVal MasterAccountID As String, _
                    ByVal FieldList As String, ByVal MasterOwnerID As String)

        Dim clones() As Sforce30.sObject
        clones = cloneSfObjs(objtype, ObjFieldName, ObjectID, MasterAccountID, FieldList, MasterOwnerID)
        If Not IsNothing(clones) Then
            ' These are new copies, and the original records are left unchanged. They are
            ' created in chunks of globalUpdateMax.
            For i As Integer = 0 To UBound(clones) Step globalUpdateMax
                globalSForce.create(clones.Skip(i).Take(globalUpdateMax).ToArray())
            Next
        End If

    End Sub

    ''' <summary>
    ''' Returns the query's size, the server's count of all matches, with no paging. Any exception
    ''' gives 0, the same as no match.
    ''' </summary>
    Public Function CountAccountContacts(ByVal accountID As String) As Integer

        Dim sQuery As String
        Dim qRes As Sforce30.QueryResult

        Try
            sQuery = "SELECT id FROM Contact WHERE accountID = '" & EscapeSoqlValue(accountID) & "'"
            qRes = globalSForce.query(sQuery)
            Return qRes.size
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Gives the same count for any object type with an accountID field, with ObjectType placed in
    ''' the query as written.
    ''' </summary>
    Public Function CountAccountObjects(ByVal ObjectType As String, ByVal accountID As String) As Integer

        Dim sQuery As String
        Dim qRes As Sforce30.QueryResult

        Try
            sQuery = "SELECT id FROM " & ObjectType & " WHERE accountID = '" & EscapeSoqlValue(accountID) & "'"
            qRes = globalSForce.query(sQuery)
            Return qRes.size
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ' CountSfObjects 
    ' Determines how many of the objectType occur in relation to the IdValue
    Public Function CountSfObjects(ByVal ObjectType As String, ByVal IdValue As String, ByVal IdField As String) As Integer

        Dim sQuery As String
        Dim qRes As Sforce30.QueryResult

        Try
            ' IdValue is always quoted and escaped as a string literal whatever the field's type,
            ' while IdField and ObjectType are used as written.
            sQuery = "SELECT id FROM " & ObjectType & " WHERE " & IdField & " = '" & EscapeSoqlValue(IdValue) & "'"
            qRes = globalSForce.query(sQuery)
            Return qRes.size
        Catch ex As Exception
            Return 0
        End Try
    End Function
    ' CountSubObjects 
    ' Determines how many of the objectType occur in relation to the IdValue
    Public Function CountSubObjects(ByVal ObjectType As String, ByVal Id As String, ByVal matchIdField As String) As Integer

        Dim sQuery As String
        Dim qRes As Sforce30.QueryResult

        Try
            ' Uses the same query shape as CountSfObjects, with matchIdField as the filter field.
            sQuery = "SELECT id FROM " & ObjectType & " WHERE " & matchIdField & " = '" & EscapeSoqlValue(Id) & "'"
            qRes = globalSForce.query(sQuery)
            Return qRes.size
        Catch ex As Exception
            Return 0
        End Try
    End Function


    ''' <summary>
    ''' Counts Opportunity records for the account, and an error also returns 0.
    ''' </summary>
    Public Function CountAccountOps(ByVal accountID As String) As Integer

        Dim sQuery As String
        Dim qRes As Sforce30.QueryResult

        Try
            sQuery = "SELECT id FROM Opportunity WHERE accountID = '" & EscapeSoqlValue(accountID) & "'"
            qRes = globalSForce.query(sQuery)
            Return qRes.size
        Catch ex As Exception
            Return 0
        End Try
    End Function


    ''' <summary>
    ''' Builds a table named TableName with one column per field from sfutil.getFieldAndTypeArray,
    ''' typed through typeMatch, then fills it by retrieving every id in objIDs. The field and type
    ''' arrays are read at the same index.
    ''' </summary>
    Public Function objectIDtoDataSet(ByVal TableName As String, ByVal objIDs() As String) As DataSet

        Dim retDataSet As New DataSet
        Dim retTable As DataTable = retDataSet.Tables.Add(TableName)
        Dim fieldList() As String
        Dim fieldIndex As Integer
        Dim typeArray() As Integer
        Dim datCol As DataColumn

        sfutil.getFieldAndTypeArray(fieldList, typeArray, TableName)
        For fieldIndex = 0 To UBound(fieldList)
            datCol = New DataColumn(fieldList(fieldIndex))
            datCol.DataType = typeMatch(typeArray(fieldIndex))
            retTable.Columns.Add(datCol)
        Next
        retTable.AcceptChanges()
        ' The same field names, joined by commas, form the retrieve field list, so each column can
        ' receive a value.
        RetreiveIntoDataSet(retDataSet, strArray2CSV(fieldList, ","), TableName, objIDs)
        Return retDataSet

    End Function
    ''' <summary>
    ''' Single-id form of the overload above: the id is wrapped in a one-element array.
    ''' </summary>
    Public Function objectIDtoDataSet(ByVal TableName As String, ByVal objID As String) As DataSet

        Dim retDataSet As New DataSet
        Dim retTable As DataTable = retDataSet.Tables.Add(TableName)
        Dim fieldList() As String
        Dim fieldIndex As Integer
        Dim typeArray() As Integer
        Dim datCol As DataColumn
        Dim objIDs(0) As String

        objIDs(0) = objID
        sfutil.getFieldAndTypeArray(fieldList, typeArray, TableName)
        For fieldIndex = 0 To UBound(fieldList)
            datCol = New DataColumn(fieldList(fieldIndex))
            datCol.DataType = typeMatch(typeArray(fieldIndex))
            retTable.Columns.Add(datCol)
        Next
        retTable.AcceptChanges()
        RetreiveIntoDataSet(retDataSet, strArray2CSV(fieldList, ","), TableName, objIDs)
        Return retDataSet

    End Function
    ''' <summary>
    ''' Uses field names and type codes given by the caller instead of looking them up, so typeArray
    ''' needs an entry for every index of fieldArray.
    ''' </summary>
    Public Function objectIDtoDataSet(ByVal TableName As String, ByVal objID As String, ByVal fieldArray() As String, ByVal typeArray() As Integer) As DataSet
        Dim retDataSet As New DataSet
        Dim objIDs(0) As String
        Dim retTable As DataTable
        Dim fieldIndex As Integer
        Dim datCol As DataColumn

        objIDs(0) = objID
        retTable = retDataSet.Tables.Add(TableName)
        For fieldIndex = 0 To UBound(fieldArray)
            datCol = New DataColumn(fieldArray(fieldIndex))
            datCol.DataType = typeMatch(typeArray(fieldIndex))
            retTable.Columns.Add(datCol)
        Next
        retTable.AcceptChanges()
        RetreiveIntoDataSet(retDataSet, strArray2CSV(fieldArray, ","), TableName, objIDs)
        Return retDataSet
    End Function
    ''' <summary>
    ''' Collects the distinct non-empty MatchField values from the TableName table of ContactSet and
    ''' retrieves the sfObject records with those ids. They come back in a new DataSet whose table
    ''' has two string columns, ObjectID and ObjectPullField.
    ''' </summary>
    Public Function GetParentDataSet(ByRef ContactSet As DataSet, ByVal TableName As String, ByVal MatchField As String, _
            ByVal sfObject As String, ByVal ObjectID As String, ByVal ObjectPullField As String) As DataSet
        Dim parentSet As New DataSet
        Dim newRow As DataRow
        Dim ContactRows() As DataRow
        Dim parentIds() As String = {}
        Dim newColumn As DataColumn
        Dim compId As String
        Dim idCount As Integer
        ' Start value for the comparison, so the first row is kept unless its MatchField equals
        ' this text.
        compId = "ZZZZZZZZZZZZZZZ"
        idCount = 0
        newColumn = New DataColumn(ObjectID)
        Dim newColumn2 As DataColumn = New DataColumn(ObjectPullField)
        newColumn.DataType = Type.GetType("System.String")
        newColumn2.DataType = Type.GetType("System.String")
        Dim objTable As DataTable = parentSet.Tables.Add(sfObject)
        objTable.Columns.Add(newColumn)
        objTable.Columns.Add(newColumn2)
        ' Rows are sorted by MatchField so equal values sit together, and comparing each with the
        ' last kept value drops duplicates: values A, A, B give parentIds A and B.
        ContactRows = ContactSet.Tables(TableName).Select(MatchField & " <> ''", MatchField)
        For Each newRow In ContactRows
            If newRow(MatchField) <> compId Then
                ReDim Preserve parentIds(idCount)
                parentIds(idCount) = newRow(MatchField)
                compId = parentIds(idCount)
                idCount = idCount + 1
            End If
        Next
        ' The retrieve reads ObjectID and ObjectPullField, and sObject2DataSet fills only the
        ' columns that exist in the new table.
        RetreiveIntoDataSet(parentSet, ObjectID & "," & ObjectPullField, sfObject, parentIds)

        Return parentSet
    End Function
    ''' <summary>
    ''' Runs a query and passes each page of records, with sObjCol by reference, to
    ''' sfutil.SObjArrayCopy, following queryMore until done. Any exception, including one from a
    ''' later page, returns Nothing. A query with no results leaves sObjCol unassigned, so Nothing
    ''' is returned then too.
    ''' </summary>
    Public Function SOQLtoSObjectArray(ByVal ObjSOQL As String) As Sforce30.sObject()

        Dim ContinueSearch As Boolean = True

        Dim sObjCol() As Sforce30.sObject
        Dim qRes As Sforce30.QueryResult
        Try
            qRes = globalSForce.query(ObjSOQL)
            While ContinueSearch
                If qRes.size >= 1 Then
                    sfutil.SObjArrayCopy(qRes.records, sObjCol)
                End If
                If qRes.done = True Then
                    ContinueSearch = False
                Else
                    qRes = globalSForce.queryMore(qRes.queryLocator)
                End If
            End While
        Catch ex As Exception
            Return Nothing
        End Try
        Return sObjCol

    End Function
    ''' <summary>
    ''' Loads every page of a query into the ObjTable table through sObject2DataSet, so that table
    ''' must already exist. Exceptions are not caught, and pages already loaded stay in the table.
    ''' </summary>
    Public Sub SOQLIntoDataSet(ByRef datSet As DataSet, ByVal ObjTable As String, ByVal ObjSOQL As String)

        Dim ContinueSearch As Boolean = True

        Dim qRes As Sforce30.QueryResult
        qRes = globalSForce.query(ObjSOQL)
        While ContinueSearch
            If qRes.size >= 1 Then
                sObject2DataSet(qRes.records, datSet, ObjTable)
            End If
            If qRes.done = True Then
                ContinueSearch = False
            Else
                qRes = globalSForce.queryMore(qRes.queryLocator)
            End If
        End While

    End Sub
    ''' <summary>
    ''' Retrieves the fieldList fields of the given ids in chunks of globalRetrieveMax and appends
    ''' each chunk to ObjTable. With 7 ids and a chunk size of 3, i runs 0, 3 and 6 and aLen is 3, 3
    ''' and 1. An empty array skips the loop because UBound is -1. Exceptions from retrieve are not
    ''' caught.
    ''' </summary>
    Public Sub RetreiveIntoDataSet(ByRef datSet As DataSet, ByVal fieldList As String, ByVal ObjTable As String, ByVal ObjIDs() As String)

        Dim i As Integer
        Dim aLen As Integer
        Dim rRes() As Sforce30.sObject
        Dim sIDS() As String
        For i = 0 To UBound(ObjIDs) Step globalRetrieveMax
            aLen = Math.Min(globalRetrieveMax, ObjIDs.Length - i)
            ' The chunk array is sized to exactly aLen, so the last, shorter chunk sends no empty
            ' ids.
            ReDim sIDS(aLen - 1)
            Array.Copy(ObjIDs, i, sIDS, 0, aLen)
            rRes = globalSForce.retrieve(fieldList, ObjTable, sIDS)
            sObject2DataSet(rRes, datSet, ObjTable)
        Next i
    End Sub

    ''' <summary>
    ''' Returns the current values of the OriginalFlist fields for each record whose idField equals
    ''' idValue, as CSV text with one line per record ending in vbCrLf. An empty string comes back
    ''' both when nothing matches and when the query fails.
    ''' </summary>
    Public Function getOriginalCSVdata(ByVal tableName As String, ByVal idValue As String, _
                            ByVal idField As String, ByVal FieldType As String, _
                            ByVal OriginalFlist() As String, _
                            ByVal ErrorPrefix As String) As String

        Dim sQuery As String
        Dim qRes As QueryResult
        Dim rootElem As Sforce30.sObject
        Dim objvXml() As Xml.XmlElement
        Dim i As Integer = 0
        Dim j As Integer = 0
        Dim returnString As String = ""
        Dim returnStringTotal As String = ""

        Dim sField As String
        Dim myChar(0) As Char
        myChar(0) = ","
        sQuery = "SELECT "
        For Each sField In OriginalFlist
            sQuery = sQuery & sField & ","
        Next
        ' Drops the comma after the last field name, so with fields A and B the list reads SELECT
        ' A,B.
        sQuery = sQuery.TrimEnd(myChar)
        sQuery = sQuery & " FROM " & tableName & " WHERE " & idField

        Select Case FieldType.ToLower
            Case "system.string"
                sQuery = sQuery & " = '" & EscapeSoqlValue(idValue) & "'"
            Case "system.double"
                If Not IsSoqlNumber(idValue) Then
                    sQuery = sQuery & " = '" & EscapeSoqlValue(idValue) & "'"
                ElseIf idValue.IndexOfAny(".eE".ToCharArray()) >= 0 Then
                    sQuery = sQuery & " = " & idValue
                Else
                    sQuery = sQuery & " = " & idValue & ".0"
                End If
            ' Unlike UpdateObjects, other types here put numbers, true or false and parsable dates
            ' unquoted, and quote everything else.
            Case Else
                If IsSoqlLiteral(idValue) Then
                    sQuery = sQuery & " = " & idValue
                Else
                    sQuery = sQuery & " = '" & EscapeSoqlValue(idValue) & "'"
                End If
        End Select

        Try
            qRes = globalSForce.query(sQuery)
            If qRes.size = 0 Then
                Return ""
            End If
            Dim ContinueSearch As Boolean = True
            ' Pages are read with queryMore until done, appending one line for each record.
            While ContinueSearch
                For i = 0 To qRes.records.GetUpperBound(0)
                    rootElem = qRes.records(i)
                    objvXml = rootElem.Any
                    returnString = ""
                    For j = 0 To objvXml.Length - 1
                        ' The columns follow the order in which the fields arrive in Any, one
                        ' line per record. A value holding a comma, quote or line break is
                        ' quoted, with its quotes doubled.
                        sField = objvXml(j).InnerText
                        If sField.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0 Then sField = """" & sField.Replace("""", """""") & """"
                        returnString = returnString & sField & ","
                    Next j

                    ' TrimEnd removes every trailing comma, not only the last one, so the values
                    ' x, empty, empty give the line x.
                    returnString = returnString.TrimEnd(myChar)
                    returnStringTotal = returnStringTotal & returnString & vbCrLf
                Next i

                If qRes.done = True Then
                    ContinueSearch = False
                Else
                    qRes = globalSForce.queryMore(qRes.queryLocator)
                End If
            End While
        Catch se As SoapException
            Return ""
        Catch err As Exception
            Return ""
        End Try

        Return returnStringTotal
    End Function

End Class
