Option Explicit On

Imports SendToSalesforce.Sforce30


Friend Module sfutil
    'utility functions

    Public Function search2DataSet(ByRef searchRes As SearchResult) As DataSet
        'sub to create a DataSet with all of the tables and columns
        'contained with a searchResult object -- if the data looks
        'good, then attempt to load that data

        'need to dynamically build table and field list
        Dim DSet As New DataSet
        Dim sR As SearchRecord
        Dim tabCnt As Integer = 0
        Dim tList As String
        Dim tArray() As String = Nothing
        Dim typeNames() As String = Nothing
        Dim tname As String
        Dim i, k As Integer
        Dim nCol As DataColumn
        Dim tableFields() As String
        Dim newRow As DataRow
        Dim t As DataTable

        'build tList with the field list for each object type
        For Each sR In searchRes.searchRecords
            ' Only the first record of each type decides that table's columns; later records
            ' of the type add none.
            If Not (inListArray(sR.record.type, typeNames)) Then
                tList = sR.record.type

                For k = 0 To sR.record.Any.Length - 1
                    tList = tList & "," & sR.record.Any(k).LocalName
                Next

                ReDim Preserve tArray(tabCnt)
                ReDim Preserve typeNames(tabCnt)
                typeNames(tabCnt) = sR.record.type
                tArray(tabCnt) = tList
                tabCnt += 1
            End If
        Next

        ' If searchRecords is empty, tArray stays Nothing and this loop throws.
        For Each tname In tArray
            'split each comma separated field list into tablename + field names
            tableFields = tname.Split(","c)

            'create one table for each type -- fields are the intersection of
            'set of field names in each of the child node lists
            t = DSet.Tables.Add(tableFields(0))

            For i = 1 To UBound(tableFields)
                nCol = New DataColumn(tableFields(i))
                nCol.AllowDBNull = True
                t.Columns.Add(nCol)
            Next
        Next

        'have columns for each table, now add the data
        For Each sR In searchRes.searchRecords
            t = DSet.Tables(sR.record.type)
            newRow = t.NewRow

            For i = 0 To sR.record.Any.Length - 1
                ' Fields with empty text stay DBNull, and fields missing from the table's
                ' columns are dropped.
                If Not (sR.record.Any(i).InnerText = "") And (colExists(t, sR.record.Any(i).LocalName)) Then
                    newRow(sR.record.Any(i).LocalName) = sR.record.Any(i).InnerText
                End If
            Next

            ' Needs an "id" column, so the first record of each type must include an id field.
            newRow("id") = sR.record.Id
            t.Rows.Add(newRow)
        Next

        ' Marks all rows Unchanged, so later change tracking sees only edits made after
        ' loading.
        DSet.AcceptChanges()

        Return DSet

    End Function

    Public Function DbVarAsString(ByVal checkObj As Object) As String
        'return value of object as a string

        Dim varType As Type = checkObj.GetType

        Try
            ' Any conversion failure below also yields an empty string.
            If IsDBNull(checkObj) Then Return ""

            '2008-08-12T19:06:00Z
            If checkObj.GetType().ToString = "System.DateTime" Then Return CType(checkObj, Date).ToString("yyyy-MM-ddTHH:mm:ss")

            If checkObj.GetType().ToString = "System.Boolean" Then
                If CType(checkObj, Boolean) Then Return "1" Else Return "0"
            End If

            Return checkObj.ToString

        Catch ex As Exception
            Return ""
        End Try

    End Function

    Public Function FixID(ByVal InID As String) As String
        Dim strID As String
        Dim varAdd, L As Integer
        Dim TempAlpha As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ012345"
        Dim TempCheck As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
        '
        'Converts 15 digit SForce UIDs to 18 digit by adding 3 characters
        '
        'Input: 15 character SForce UID
        'Output: 18 character SForce UID

        strID = ""  ' nullify output variable
        varAdd = 0  ' and the value of the three-character extension

        L = 15
        While L >= 1
            ' Bit is 1 only for A-Z; InStr compares case-sensitively, so lowercase letters and
            ' digits give 0.
            varAdd = (2 * varAdd) + Math.Sign(InStr(1, TempCheck, Mid(InID, L, 1)))
            ' Each 5-character group forms a 5-bit value whose lowest bit is its first
            ' character. For "aBcde", B is second, so the value is 2 and the added character
            ' is "C". No capitals gives "A"; all capitals gives 31, "5".
            If L Mod 5 = 1 Then ' for positions 1st, 6th and 11th
                strID = Mid(TempAlpha, varAdd + 1, 1) & strID    ' add to the front
                varAdd = 0
            End If
            L = L - 1
        End While

        ' Only the first 15 characters are weighed, but the whole input is kept in front.
        strID = InID & strID

        Return strID

    End Function

    Public Sub buildDumpDataTable(ByRef dSet As DataSet, ByVal tableName As String, ByVal fieldList() As String, ByVal typeList() As Integer)
        'create a table based on field and type arrays
        Dim x As Integer
        Dim Col As DataColumn

        ' Replaces any table of the same name, matched case-insensitively.
        If tabExists(dSet, tableName) Then dSet.Tables.Remove(tableName)
        Dim t As DataTable = dSet.Tables.Add(tableName)

        ' typeList must have at least as many entries as fieldList.
        For x = 0 To UBound(fieldList)
            Col = New DataColumn(fieldList(x))
            Col.DataType = typeMatch(typeList(x))
            t.Columns.Add(Col)
        Next

        t.AcceptChanges()
        dSet.AcceptChanges()
    End Sub

    Public Sub getFieldAndTypeArray(ByRef fArray() As String, ByRef tArray() As Integer, ByVal tableName As String)
        'create an array to hold the field names and field types for the input
        'translate field types for a query into our type constants

        Dim x As Integer = 0
        Dim dObjRes As DescribeSObjectResult
        Dim stFld As Field

        Try
            dObjRes = globalSForce.describeSObject(tableName)
        Catch ex As Exception
            ' On failure both arrays are left as passed in.
            Exit Sub
        End Try


        For Each stFld In dObjRes.fields
            If Not (inListArray(stFld.name, badFields)) Then
                ReDim Preserve fArray(x)
                ReDim Preserve tArray(x)
                fArray(x) = stFld.name
                ' soapType is stored by its integer value; typeMatch maps it back to a column
                ' type.
                tArray(x) = stFld.soapType
                x += 1
            End If
        Next

    End Sub

    Public Function inListArray(ByVal baseStr As String, ByVal listStr() As String, Optional ByVal CaseSensitive As Boolean = False) As Boolean
        Dim loopStr As String

        Try
            For Each loopStr In listStr
                If CaseSensitive Then
                    If baseStr.Equals(loopStr) Then Return True
                Else
                    If baseStr.ToUpper.Equals(loopStr.ToUpper) Then Return True
                End If
            Next
            Return False
        Catch
            Return False
        End Try
    End Function

    Public Function typeMatch(ByVal inType As Integer) As Type
        'convert soapType integer to a system.Type
        Dim retType As Type

        ' Unlisted values fall back to String.
        Select Case inType
            Case soapType.xsdstring
                retType = Type.GetType("System.String")
            Case soapType.xsdint
                retType = Type.GetType("System.Int32")
            Case soapType.xsddouble
                retType = Type.GetType("System.Double")
            Case soapType.xsdboolean
                retType = Type.GetType("System.Boolean")
            Case soapType.xsddate
                retType = Type.GetType("System.DateTime")
            Case soapType.xsddateTime
                retType = Type.GetType("System.DateTime")
            Case soapType.tnsID
                retType = Type.GetType("System.String")
            Case Else
                retType = Type.GetType("System.String")
        End Select

        Return retType
    End Function


    Public Function strArray2CSV(strArray As String(), Optional splitChar As String = ",") As Object
        Dim rVal As String = Nothing
        Try
            Dim p As String
            For Each p In strArray
                rVal = rVal + p + splitChar
            Next
            ' Only the first character of splitChar is trimmed, and every trailing one goes,
            ' including empty last items. A Nothing or empty array ends in the catch and
            ' returns "".
            rVal = rVal.TrimEnd(CChar(splitChar))
        Catch ex As Exception
            rVal = ""
        End Try

        Return rVal
    End Function

    Public Sub SObjArrayCopy(ByRef arrSource() As SObject, ByRef arrTarget() As SObject)

        If IsNothing(arrSource) Then Return

        If IsNothing(arrTarget) Then
            ' Clone is shallow, so both arrays share the same SObject instances.
            arrTarget = arrSource.Clone()
            Return
        End If

        ' Appends source after the existing target items.
        ReDim Preserve arrTarget(arrTarget.Length + arrSource.Length - 1)
        arrSource.CopyTo(arrTarget, arrTarget.Length - arrSource.Length)


    End Sub
    Public Function inList(ByVal baseStr As String, ByVal listStr As String) As Boolean
        Dim loopStr As String
        Try
            For Each loopStr In Split(listStr, ",")
                If baseStr.ToUpper.Equals(loopStr.ToUpper) Then Return True
            Next
            Return False
        Catch
            Return False

        End Try
    End Function

    Public Function inList(ByVal baseStr As String, ByVal listStr As String, ByVal splitChar As String) As Boolean
        Dim loopStr As String
        Try
            For Each loopStr In Split(listStr, splitChar)
                If baseStr.ToUpper.Equals(loopStr.ToUpper) Then Return True
            Next
            Return False
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' baseStr is always split on commas, whatever splitChar is.
    ''' </summary>
    Public Function inList(ByVal baseStr As String, ByVal listStr As String, ByVal splitChar As String, ByVal useMulti As Boolean) As Boolean
        'allow checking for string instances that appear their match count times

        Dim loopStr As String
        Dim stArr() As String
        Dim baseArr() As String
        Dim tStr As String
        Dim rCount As Integer = 0
        Try
            stArr = Split(listStr, splitChar)
            baseArr = Split(baseStr, ",")
            For Each loopStr In baseArr
                For Each tStr In stArr
                    ' Each baseStr item counts once, however often listStr holds it.
                    If loopStr.ToUpper.Equals(tStr.ToUpper) Then rCount += 1 : Exit For
                Next
            Next

            ' True when every baseStr item is in listStr. "a,b" against "a;b" gives 2 and
            ' returns True; against "a;a" it gives 1 and returns False.
            If UBound(baseArr) = rCount - 1 Then
                Return True
            Else
                Return False
            End If

        Catch
            Return False
        End Try
    End Function

    Public Function colExists(ByVal searchTable As DataTable, ByVal colName As String) As Boolean
        Dim Col As DataColumn

        For Each Col In searchTable.Columns
            ' Case-insensitive, as search2DataSet relies on it for field names.
            If colName.ToUpper.Equals(Col.ColumnName.ToUpper) Then Return True
        Next

        Return False
    End Function

    Public Function tabExists(ByRef dSet As DataSet, ByRef tabName As String) As Boolean
        Dim Tab As DataTable

        For Each Tab In dSet.Tables
            If Tab.TableName.ToUpper.Equals(tabName.ToUpper) Then Return True
        Next

        Return False
    End Function
End Module
