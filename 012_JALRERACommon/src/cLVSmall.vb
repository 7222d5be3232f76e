' Keeps a small in-memory table in place of a list view, with named columns and keyed rows of
' strings. cLVSmall maps lowercase header names to 1-based column numbers. It stores cLVSmallRow
' objects in a 1-based VB Collection under the key "K" plus the row key, and each row keeps its
' cells in an array whose index 0 is unused. Rows are sized to the header count when added, so
' headers must exist before AddRow. Out-of-range rows, columns or unknown headers read as Nothing,
' and writes to them are ignored.
Option Explicit On
Imports System
Imports System.Collections.Generic



Public Class cLVSmall
    ' REPLACE FOR LISTVIEW
    ' --------------------------------------------------------------------

    Private dicHeader As New Dictionary(Of String, Integer)
    Private colRows As New Collection

    ' --- Properties -------
    Public Sub ClearRows()
        ' Replacing the collection rather than emptying it leaves any reference taken earlier from
        ' Rows pointing at the old rows.
        colRows = Nothing
        colRows = New Collection
    End Sub

    ReadOnly Property RowCount() As Long ' Count of Rows
        Get
            Return colRows.Count
        End Get
    End Property

    ''' <summary>
    ''' Default property: table(n) returns the key of row n without the "K" collection prefix, or
    ''' Nothing outside 1..RowCount.
    ''' </summary>
    Default ReadOnly Property RowKey(ByVal nRow As Long) As String ' Key of Row
        Get
            RowKey = Nothing
            If nRow > 0 And nRow <= colRows.Count Then RowKey = CStr(colRows(nRow).Key)
        End Get
    End Property

    ''' <summary>
    ''' An unknown header makes HeaderIndex return -1, which the row's Item treats as out of range,
    ''' so the get returns Nothing and the set does nothing.
    ''' </summary>
    Property RowValue(ByVal nRow As Long, ByVal sKey As String) As String ' Cell-Value by Row-number and Header-Text
        Get
            RowValue = Nothing
            If (nRow > 0 And nRow <= colRows.Count) Then RowValue = colRows(nRow).Item(HeaderIndex(sKey))
        End Get
        Set(ByVal Value As String)
            If (nRow > 0 And nRow <= colRows.Count) Then colRows(nRow).Item(HeaderIndex(sKey)) = Value
        End Set
    End Property

    ''' <summary>
    ''' A row added before later headers has no cells for them and returns Nothing there even though
    ''' the column number passes this check.
    ''' </summary>
    Property RowValueIndex(ByVal nRow As Long, ByVal nHIndex As Long) As String ' Cell-Value by Row-number and HeaderNumber
        Get
            RowValueIndex = Nothing
            If (nRow > 0 And nRow <= colRows.Count) _
                    AndAlso (nHIndex > 0 And nHIndex <= dicHeader.Count) Then RowValueIndex = colRows(nRow).Item(nHIndex)
        End Get
        Set(ByVal Value As String)
            If (nRow > 0 And nRow <= colRows.Count) _
                    AndAlso (nHIndex > 0 And nHIndex <= dicHeader.Count) Then colRows(nRow).Item(nHIndex) = Value
        End Set
    End Property

    ''' <summary>
    ''' Returns a new 0-based array in which element k-1 holds column k, or Nothing for a bad row
    ''' number.
    ''' </summary>
    ReadOnly Property RowArray(ByVal nRow As Long) As String()
        Get
            ' unnecessary to copy values into a new array
            ' mostly no more necessary to create an array with obsolete data
            RowArray = Nothing
            If (nRow > 0 And nRow <= colRows.Count) Then
                Dim arrRow(HeaderCount - 1) As String
                For nH As Long = 1 To HeaderCount
                    arrRow(nH - 1) = Me.Row(nRow).Item(CInt(nH))
                Next
                RowArray = arrRow
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the row object itself, so changes to it show in the table; the setter discards its
    ''' value.
    ''' </summary>
    Property Row(ByVal nRow As Long) As cLVSmallRow 'LvsRow:
        Get
            Dim Obj As Object = Nothing
            If nRow > 0 And nRow <= colRows.Count Then
                Obj = colRows(nRow)
            End If
            Return DirectCast(Obj, cLVSmallRow)
        End Get
        Set(ByVal Value As cLVSmallRow)
            ' incredible, called with Row( +1) = cLVSmallRow
        End Set
    End Property

    ReadOnly Property Rows() As Collection ' All Rows
        Get
            Return colRows
        End Get
    End Property

    ''' <summary>
    ''' Returns the 1-based position of the first row whose key equals sKey, or 0. bUpper makes the
    ''' match case-insensitive by lowering both sides: with keys "A" and "b", FindKey("B", True)
    ''' returns 2.
    ''' </summary>
    Function FindKey(ByRef sKey As String, Optional ByVal bUpper As Boolean = False) As Integer ' find Start-Index and loop everytime throu all rows
        ' return column or 0
        Dim Start As Integer = 0, Max As Integer
        Dim nStart As Integer = 0
        Dim Change As Boolean

        Max = CInt(RowCount)
        If Max > 0 Then

            Dim sFind As String = sKey
            If bUpper Then sFind = LCase(sFind)
            Do
                Start += 1
                If bUpper Then
                    If LCase(colRows(Start).Key) = sFind Then Change = True
                Else
                    If colRows(Start).Key = sFind Then Change = True
                End If

            Loop While (Start < Max) And (Change = False)
            If Change Then nStart = Start

        End If

        Return nStart

    End Function

    ''' <summary>
    ''' Same scan over one column's cells, and an unknown header returns 0 without scanning. VB
    ''' string comparison treats an unset cell as equal to "", so searching for "" also matches
    ''' cells never filled.
    ''' </summary>
    Function FindItem(ByRef sHeader As String, ByVal Value As String, Optional ByVal bUpper As Boolean = False) As Integer ' find Start-Index and loop everytime throu all rows
        ' return column or 0
        Dim Start As Integer = 0, Max As Integer, Column As Integer
        Dim nStart As Integer = 0
        Dim Change As Boolean
        Max = CInt(RowCount)
        If Max > 0 Then
            Column = HeaderIndex(sHeader)
            If Column > 0 Then
                If bUpper Then Value = LCase(Value)
                Do
                    Start += 1
                    If bUpper Then
                        If LCase(RowValueIndex(Start, Column)) = Value Then Change = True
                    Else
                        If RowValueIndex(Start, Column) = Value Then Change = True
                    End If
                Loop While (Start < Max) And (Change = False)
                If Change Then nStart = Start
            End If
        End If

        Return nStart
    End Function

    ''' <summary>
    ''' Removing shifts every later row down by one position, so row numbers kept by callers go
    ''' stale.
    ''' </summary>
    Function RemoveRow(ByVal nRow As Integer) As Boolean
        ' remove a row
        RemoveRow = False
        If nRow > 0 And nRow <= colRows.Count Then
            colRows.Remove(nRow)
            RemoveRow = True
        End If

    End Function

    ''' <summary>
    ''' Werte(0) is the row key and Werte(1..) are the cells in header order; a lone array argument
    ''' is unwrapped. Values past the header count are dropped, and missing ones stay unset. Any
    ''' error, such as a key already in use or no arguments at all, lands at L0 and returns False.
    ''' </summary>
    Function AddRow(ByVal nRow As Long, ByVal ParamArray Werte() As Object) As Boolean
        ' adding a row
        On Error GoTo L0
        AddRow = False
        Dim RowOutput As cLVSmallRow

        ' adding a row with a leading Key
        If VarType(Werte(0)) = vbArray + vbVariant Then
            If UBound(Werte) = 0 Then
                Werte = CType(Werte(0), Object())
            End If
        End If


        RowOutput = New cLVSmallRow
        If Not Werte(0) Is Nothing Then
            RowOutput.Key = CStr(Werte(0))
        Else
            ' The default key is the next row number as text, such as "3" when two rows exist; an
            ' explicit key "3" already present makes the Add fail.
            RowOutput.Key = CStr(RowCount + 1)          ' 1 index-based
        End If

        Dim nIndex As Long, sValue As String
        RowOutput.ReDimRow(dicHeader.Count) ' reserve at least as often as headers
        For nIndex = 1 To dicHeader.Count
            If nIndex <= UBound(Werte) Then
                If Werte(CInt(nIndex)) Is Nothing Then sValue = String.Empty Else sValue = CStr(Werte(CInt(nIndex)))
                RowOutput(CInt(nIndex)) = sValue
            End If
        Next
        ' A valid nRow inserts the new row before row nRow, found through its collection key;
        ' otherwise the row is appended.
        If (nRow > 0) And (nRow <= colRows.Count) Then
            AddRow = True
            colRows.Add(RowOutput, "K" & RowOutput.Key, "K" + colRows(nRow).Key)
        Else
            AddRow = True
            colRows.Add(RowOutput, "K" & RowOutput.Key)
        End If
        RowOutput = Nothing
        Exit Function

L0:
        AddRow = False
    End Function

    ' ---- Header --------------

    Sub ClearHeaders() ' Remove all Headers
        dicHeader.Clear()
    End Sub

    ''' <summary>
    ''' Names are stored lowercase, and a name already present in any case is ignored. For example,
    ''' AddHeader("Name") then AddHeader("NAME") leaves one header "name" at index 1.
    ''' </summary>
    Sub AddHeader(ByVal sKey As String)  ' add a new Header
        Dim sT As String = sKey.ToLower
        If Not ExistsHeader(sT) Then
            dicHeader.Add(sKey.ToLower, CStr(dicHeader.Count + 1))
        End If
    End Sub

    ReadOnly Property HeaderCount() As Integer  ' Number of Headers
        Get
            Return dicHeader.Count
        End Get
    End Property

    ''' <summary>
    ''' Reverse lookup that scans the values; the name comes back lowercase.
    ''' </summary>
    Function HeaderKey(ByVal nIndex As Integer) As String ' get header-key by Index
        Dim KVP As KeyValuePair(Of String, Integer)
        If nIndex > 0 And nIndex <= dicHeader.Count Then
            For Each KVP In dicHeader ' loop throu all headers and set start range
                If KVP.Value = nIndex Then ' header for index found
                    Return KVP.Key
                End If
            Next
        End If
        Return Nothing
    End Function

    Function HeaderExists(ByRef sKey As String) As Boolean
        Return dicHeader.Keys.Contains(sKey.ToLower)
    End Function

    ''' <summary>
    ''' The -1 result for a missing header is what makes RowValue fall through to Nothing.
    ''' </summary>
    Function HeaderIndex(ByRef sKey As String) As Integer ' get Index or -1 if header not exists
        Dim Number As Long = -1
        If ExistsHeader(sKey) Then Number = dicHeader(sKey.ToLower)
        Return CInt(Number)
    End Function

    ''' <summary>
    ''' Gives the same result as HeaderExists, returning False early when no headers exist.
    ''' </summary>
    Private Function ExistsHeader(ByRef sKey As String) As Boolean  ' exists ....
        ExistsHeader = False
        If dicHeader.Count > 0 Then
            ExistsHeader = dicHeader.Keys.Contains(sKey.ToLower)
        End If
    End Function


End Class


''' <summary>
''' One table row: a key plus a string array where cell n is at index n.
''' </summary>
Public Class cLVSmallRow
    Private msKey As String
    ''' <summary>
    ''' Starts with only index 0, so a new row has no usable cells until ReDimRow.
    ''' </summary>
    Private marrItems(0) As String

    Public Sub New()
        msKey = Nothing
    End Sub

    Property Key() As String
        Get
            Return msKey
        End Get
        Set(ByVal Value As String)
            msKey = Value
        End Set
    End Property

    ''' <summary>
    ''' Valid indexes are 1..UBound; index 0 and anything beyond read as Nothing and are not
    ''' written.
    ''' </summary>
    Default Property Item(ByVal nIndex As Integer) As String
        Get
            Item = Nothing
            If nIndex > 0 And nIndex <= UBound(marrItems) Then
                Item = marrItems(nIndex)
            End If
        End Get
        Set(ByVal Value As String)
            If nIndex > 0 And nIndex <= UBound(marrItems) Then
                marrItems(nIndex) = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Resets the row to no cells and clears the key.
    ''' </summary>
    Public Sub ClearItems() ' empty the rows
        ReDim marrItems(0)
        msKey = Nothing
    End Sub

    ''' <summary>
    ''' Preserve keeps existing cells, a smaller size drops cells at the end, and a negative size is
    ''' ignored.
    ''' </summary>
    Public Sub ReDimRow(ByVal nItems As Long)
        If nItems >= 0 And nItems <> UBound(marrItems) Then
            ReDim Preserve marrItems(CInt(nItems))
        End If
    End Sub

    ''' <summary>
    ''' Hands out the internal array itself, index 0 included, so writes through it change the row.
    ''' </summary>
    ReadOnly Property Row() As String()
        Get
            Return Me.marrItems
        End Get
    End Property

End Class
