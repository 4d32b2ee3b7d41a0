' Holds settings and runtime bookkeeping for the data logger form: snapshot limits, a lookup from
' displayed time text back to value and unit, a per-logger registry of flags, comments and system
' codes, and a text writer with an optional header and footer. MainInfoOfDatalogers keeps loggers
' in insertion order and addresses them both by DatalogerId and by list position, so callers must
' keep the two apart. Parameterless accessors first resolve the current logger and throw unless
' SetIdDatalogerAsCurrent has run. MyStreamWriter opens its file lazily on the first written line.
Partial Friend Class frmDataLogger
    Inherits HwParameters.BasicForm

    Partial Public Class DatalogerSettings

        ''' <summary>
        ''' Count limits are ordered as 3 &lt;= 15 &lt;= 25 for minimum, default and maximum, and
        ''' the size percentages run from 5 to 25.
        ''' </summary>
        Class SnapshotInfo
            Public Const MinSizeInPercent As Integer = 5
            Public Const MaxSizeInPercent As Integer = 25

            Public Const MinSnapShotsCount As Integer = 3
            Public Const DefaultSnapShotsCount As Integer = 15
            Public Const MaxSnapShotsCount As Integer = 25

            Public Const SizeforEventsInPercent As Integer = 5
            Public Const WidthOfDownloadButton As Integer = 85

            Public Const FirstTimeValue As Integer = 300   ' 5 min
            Public Const SecondTimeValue As Integer = 30   ' 0,5 min
        End Class

        ''' <summary>
        ''' Unknown is the unit returned when a lookup fails; the real units rise in size from ms to
        ''' d.
        ''' </summary>
        Enum eTimeUnit
            Unknown = 0
            ms = 1
            s = 2
            min = 3
            h = 4
            d = 5
        End Enum

        Class TimeSpanInfo
            Public Property TimeValue As Integer
            Public Property TimeUnit As eTimeUnit
            Public Property TextOfTimeSpan As String
            ''' <summary>
            ''' The text is computed once here, with ConvertTimeToDHMS taking the unit before the
            ''' value, so later changes to TimeValue or TimeUnit leave TextOfTimeSpan unchanged.
            ''' </summary>
            Public Sub New(iNewValueTime As Integer, NewTimeUnit As eTimeUnit)
                TimeValue = iNewValueTime
                TimeUnit = NewTimeUnit
                TextOfTimeSpan = ConvertTimeToDHMS(NewTimeUnit, iNewValueTime)
            End Sub
        End Class

        ''' <summary>
        ''' Reverse lookup from displayed text to value and unit, searching the oTimeSpan entries by
        ''' TextOfTimeSpan; the pair (-1, Unknown) means no result.
        ''' </summary>
        Public Shared Function GetKeyValueByName(sName As String) As KeyValuePair(Of Integer, eTimeUnit)


            ' Or evaluates both sides; an empty collection or a null or empty name returns the
            ' failure pair without searching.
            If oTimeSpan.Count <= 0 Or String.IsNullOrEmpty(sName) Then
                Return New KeyValuePair(Of Integer, eTimeUnit)(-1, eTimeUnit.Unknown)
            End If

            ' If several entries share the text, the first in enumeration order wins; with no
            ' match, FirstOrDefault yields a default pair whose key and value are Nothing.
            Dim FindValue As KeyValuePair(Of TimeSpan, TimeSpanInfo) = oTimeSpan.FirstOrDefault(Function(y) y.Value.TextOfTimeSpan = sName)

            ' KeyValuePair is a structure and cannot be Nothing, so a miss is detected by
            ' comparing against a freshly built default pair.
            If Not FindValue.Equals(New KeyValuePair(Of TimeSpan, TimeSpanInfo)) Then
                Return New KeyValuePair(Of Integer, eTimeUnit)(FindValue.Value.TimeValue, FindValue.Value.TimeUnit)
            Else
                Return New KeyValuePair(Of Integer, eTimeUnit)(-1, eTimeUnit.Unknown)
            End If

        End Function

    End Class

    Public Class MainInfoOfDatalogers
        Public Class DatalogerData
            ''' <summary>
            ''' Only text, date and record id are ever assigned in this code, so bActiveComment and
            ''' CheckSum start at False and 0.
            ''' </summary>
            Public Class CommentSettings
                Implements ICommentSettings

                Public Property sCommentText As String Implements ICommentSettings.sCommentText
                Public Property sCommentDate As String Implements ICommentSettings.sCommentDate
                Public Property lInUseRecordId As Integer Implements ICommentSettings.lInUseRecordId
                Public Property bActiveComment As Boolean Implements ICommentSettings.bActiveComment
                Public Property CheckSum As Integer Implements ICommentSettings.CheckSum

            End Class

            Public Property IsActive As Boolean
            Public Property SystemCode As Integer
            Public Property IsContainPriorityRecord As Boolean
            Public Property DatalogerId As Integer
            Public Property IsCurrent As Boolean
            Public Property IsHaveErrorInConf As Boolean

            Private _CommentsCount As Integer

            Public Property CommentsCount As Integer
                Get
                    Return _CommentsCount
                End Get
                Set(value As Integer)

                    ' The count is stored first because InitCollection reads CommentsCount to size
                    ' the list.
                    _CommentsCount = value

                    ' Only a positive count rebuilds the list, which discards every stored
                    ' comment; zero or a negative count keeps the old list, which is still Nothing
                    ' if no positive count was ever set.
                    If value > 0 Then
                        CollComments = New List(Of ICommentSettings)
                        InitCollection()
                    End If
                End Set
            End Property

            Public Property CommentLength As Integer

            Private Sub InitCollection()
                ' The upper bound is inclusive, so a count of 3 creates four empty slots with
                ' indices 0 to 3.
                For index As Integer = 0 To CommentsCount

                    CollComments.Add(New CommentSettings With {.sCommentDate = String.Empty, .sCommentText = String.Empty, .lInUseRecordId = 0})

                Next
            End Sub

            ''' <summary>
            ''' Overwrites an existing slot rather than appending; CommentId must be below the slot
            ''' count or the List indexer throws, and any normal return is True.
            ''' </summary>
            Public Function AddNewComment(CommentId As Integer, CommentSettings As ICommentSettings) As Boolean
                CollComments(CommentId) = CommentSettings
                Return True
            End Function


            Public Function AddNewComment(CommentId As Integer, CommentDate As String, CommentText As String) As Boolean
                ' Slots written through this overload get lInUseRecordId 0 and inactive status,
                ' like the placeholders.
                CollComments(CommentId) = New CommentSettings With {.sCommentDate = CommentDate, .sCommentText = CommentText}
                Return True
            End Function

            ''' <summary>
            ''' Returns the live list rather than a copy, so caller edits change this logger's
            ''' comments; it is Nothing until a positive CommentsCount is set.
            ''' </summary>
            Public Function Comments() As List(Of ICommentSettings)
                Return CollComments
            End Function


            ''' <summary>
            ''' Clearing every flag before setting one keeps at most one comment active; an
            ''' out-of-range CommentId throws only after the clearing loop has already run.
            ''' </summary>
            Public Sub SetActiveComment(CommentId As Integer)
                For index As Integer = 0 To CollComments.Count - 1
                    CollComments(index).bActiveComment = False
                Next
                CollComments(CommentId).bActiveComment = True
            End Sub
            ''' <summary>
            ''' FindIndex gives -1 when no comment is active.
            ''' </summary>
            Public Function GetActiveCommentId() As Integer

                Return CollComments.FindIndex(Function(x) x.bActiveComment)

            End Function


            Private CollComments As List(Of ICommentSettings)

            ''' <summary>
            ''' Assigning 0 goes through the CommentsCount setter but creates no list, so a new
            ''' logger has no comment slots.
            ''' </summary>
            Public Sub New(bIsActive As Boolean, iDatalogerId As Integer)
                IsActive = bIsActive
                DatalogerId = iDatalogerId
                SystemCode = 0
                IsCurrent = False
                CommentsCount = 0
                CommentLength = 0
            End Sub

        End Class

        Public Property DatalogerVersion As Integer

        Public ReadOnly Property DatalogersCount As Integer
            Get
                Return oCollDatalogers.Count

            End Get
        End Property

        ''' <summary>
        ''' List positions are the index arguments of the methods below and the values reported by
        ''' the array-returning queries, so insertion order matters.
        ''' </summary>
        Private oCollDatalogers As List(Of DatalogerData)
        Public Sub New()
            oCollDatalogers = New List(Of DatalogerData)
        End Sub

        Public Sub AddInfoOfNewDataloger(isActive As Boolean, iDatalogerId As Integer)
            oCollDatalogers.Add(New DatalogerData(isActive, iDatalogerId))
        End Sub

        ''' <summary>
        ''' Returns the first logger with the id, or Nothing; a duplicate id hides later entries.
        ''' </summary>
        Private Function GetDatalogerDataById(DatalogerId As Integer) As DatalogerData
            Return oCollDatalogers.Where(Function(x) x.DatalogerId = DatalogerId).FirstOrDefault()
        End Function

        Public Function GetIdOfItemDataloger(IndexOfItem As Integer) As Integer
            Return oCollDatalogers(IndexOfItem).DatalogerId
        End Function

        ''' <summary>
        ''' Unknown ids are ignored; this flag is only ever set to True, and ClearInfo is the only
        ''' way shown to drop it.
        ''' </summary>
        Public Sub DatalogerHasPriorytyRec(DatalogerId As Integer)
            Dim objData As DatalogerData = GetDatalogerDataById(DatalogerId)
            If objData IsNot Nothing Then
                GetDatalogerDataById(DatalogerId).IsContainPriorityRecord = True
            End If

        End Sub

        Public Sub ErrorInConfOfDataloger(DatalogerId As Integer, setOrClearError As Boolean)
            Dim objData As DatalogerData = GetDatalogerDataById(DatalogerId)
            If objData IsNot Nothing Then
                GetDatalogerDataById(DatalogerId).IsHaveErrorInConf = setOrClearError
            End If
        End Sub

        ''' <summary>
        ''' Takes a list position, not a DatalogerId; after the check every flag is cleared and
        ''' exactly one set, so at most one logger is current.
        ''' </summary>
        Public Sub SetIdDatalogerAsCurrent(DatalogerIndex As Integer)
            If ItemByIndex(DatalogerIndex) IsNot Nothing Then
                For Each item In oCollDatalogers
                    item.IsCurrent = False
                Next

                ItemByIndex(DatalogerIndex).IsCurrent = True
            End If

        End Sub

        Public Function IsCurrentDatalogerWithPriority() As Boolean
            For Each item In oCollDatalogers
                If item.IsCurrent And item.IsContainPriorityRecord Then
                    Return True

                End If

            Next
            Return False
        End Function
        Public Function IsCurrentDatalogerWithError() As Boolean

            For Each item In oCollDatalogers
                If item.IsCurrent And item.IsHaveErrorInConf Then
                    Return True
                End If

            Next
            Return False
        End Function

        ''' <summary>
        ''' The array holds list positions found by IndexOf, not DatalogerId values: for loggers
        ''' with ids 7 and 9 where only the second has an error, the result is {1}.
        ''' </summary>
        Public Function GetIdDatlogersWithError() As Integer()
            Dim collIdOfDatalogers As New List(Of Integer)
            For Each item In oCollDatalogers
                If item.IsHaveErrorInConf Then
                    collIdOfDatalogers.Add(oCollDatalogers.IndexOf(item))
                End If
            Next

            ' Both branches yield an array, empty when nothing matches, so callers need no Nothing
            ' check.
            If collIdOfDatalogers.Count > 0 Then
                Return collIdOfDatalogers.ToArray()
            Else
                Return New Integer() {}
            End If

        End Function

        ''' <summary>
        ''' Positions of loggers added with isActive False, in list order.
        ''' </summary>
        Public Function GetIdUnactiveDatalogers() As Integer()
            Dim collIdOfDatalogers As New List(Of Integer)
            For Each item In oCollDatalogers
                If item.IsActive = False Then
                    collIdOfDatalogers.Add(oCollDatalogers.IndexOf(item))
                End If
            Next

            If collIdOfDatalogers.Count > 0 Then
                Return collIdOfDatalogers.ToArray()
            Else
                Return New Integer() {}
            End If
        End Function
        Public Function GetIdDatalogersWithPriority() As Integer()
            Dim collIdOfDatalogers As New List(Of Integer)
            For Each item In oCollDatalogers
                If item.IsContainPriorityRecord Then
                    collIdOfDatalogers.Add(oCollDatalogers.IndexOf(item))
                End If
            Next

            If collIdOfDatalogers.Count > 0 Then
                Return collIdOfDatalogers.ToArray()
            Else
                Return New Integer() {}
            End If
        End Function

        ''' <summary>
        ''' Returns the id of the first logger marked current and throws a plain Exception when none
        ''' is, for example after ClearInfo; every parameterless accessor below depends on this.
        ''' </summary>
        Public Function GetCurrentIdDataloger() As Integer
            For Each item In oCollDatalogers
                If item.IsCurrent Then
                    Return item.DatalogerId
                End If
            Next

            Throw New Exception("Kein Dataloger ist aktuell")

        End Function

        Public Sub ClearInfo()
            oCollDatalogers.Clear()
        End Sub

        ''' <summary>
        ''' Positions at or past Count raise a plain Exception; a negative position passes the test
        ''' and the List indexer throws ArgumentOutOfRangeException, so the Is Nothing checks in
        ''' callers only catch Nothing elements.
        ''' </summary>
        Private Function ItemByIndex(Index As Integer) As DatalogerData
            If Index < oCollDatalogers.Count Then
                Return oCollDatalogers.Item(Index)
            Else
                Throw New Exception("DataloggerIndex ist zu groß")
            End If

        End Function

        ''' <summary>
        ''' An out-of-range position throws from ItemByIndex instead of returning False.
        ''' </summary>
        Public Function SetCommentLength(DatalogerIndex As Integer, iLength As Integer) As Boolean
            If (ItemByIndex(DatalogerIndex) Is Nothing) Then
                Return False

            Else
                ItemByIndex(DatalogerIndex).CommentLength = iLength
                Return True
            End If

        End Function

        Public Function GetCommentLength() As Integer
            ' Maps the current id to its DatalogerData and then to its position so the index
            ' overload can be reused.
            Dim indexOfActiveDataloger As Integer = oCollDatalogers.IndexOf(GetDatalogerDataById(GetCurrentIdDataloger))
            Return GetCommentLength(indexOfActiveDataloger)
        End Function


        Public Function GetCommentLength(DatalogerIndex As Integer) As Integer
            ' -1 is accepted as shorthand for the current logger; no other index overload does
            ' this.
            If DatalogerIndex = -1 Then
                DatalogerIndex = oCollDatalogers.IndexOf(GetDatalogerDataById(GetCurrentIdDataloger))
            End If

            If ItemByIndex(DatalogerIndex) IsNot Nothing Then
                Return ItemByIndex(DatalogerIndex).CommentLength

            Else
                Throw New Exception("DataloggerIndex ist zu groß")
            End If

        End Function


        ''' <summary>
        ''' A positive count rebuilds that logger's slots and drops its comments, so call this
        ''' before AddNewComment, not after filling slots.
        ''' </summary>
        Public Function SetCommentsCount(DatalogerIndex As Integer, iCount As Integer) As Boolean
            If (ItemByIndex(DatalogerIndex) Is Nothing) Then
                Return False

            Else
                ItemByIndex(DatalogerIndex).CommentsCount = iCount
                Return True
            End If
        End Function

        Public Function GetCommentsCount() As Integer
            Dim indexOfActiveDataloger As Integer = oCollDatalogers.IndexOf(GetDatalogerDataById(GetCurrentIdDataloger))
            Return GetCommentsCount(indexOfActiveDataloger)
        End Function

        Public Function GetCommentsCount(DatalogerIndex As Integer) As Integer
            If ItemByIndex(DatalogerIndex) IsNot Nothing Then
                Return ItemByIndex(DatalogerIndex).CommentsCount

            Else
                Throw New Exception("DataloggerIndex ist zu groß")
            End If
        End Function

        Public Function AddNewComment(DatalogerIndex As Integer, iCommentId As Integer, CommentSettings As ICommentSettings) As Boolean
            If (ItemByIndex(DatalogerIndex) Is Nothing) Then
                Return False

            Else
                Return ItemByIndex(DatalogerIndex).AddNewComment(iCommentId, CommentSettings)
            End If
        End Function

        Public Function AddNewComment(DatalogerIndex As Integer, iCommentId As Integer, CommentDate As String, CommentText As String) As Boolean
            If (ItemByIndex(DatalogerIndex) Is Nothing) Then
                Return False

            Else
                Return ItemByIndex(DatalogerIndex).AddNewComment(iCommentId, CommentDate, CommentText)
            End If

        End Function

        Public Function Comments() As List(Of ICommentSettings)
            Dim indexOfActiveDataloger As Integer = oCollDatalogers.IndexOf(GetDatalogerDataById(GetCurrentIdDataloger))
            Return Comments(indexOfActiveDataloger)
        End Function

        Public Function Comments(DatalogerIndex As Integer) As List(Of ICommentSettings)
            If (ItemByIndex(DatalogerIndex) Is Nothing) Then
                Return Nothing

            Else
                Return ItemByIndex(DatalogerIndex).Comments

            End If

        End Function

        Public Function SetSystemCode(DatalogerIndex As Integer, NewSystemCode As Integer) As Boolean
            If (ItemByIndex(DatalogerIndex) Is Nothing) Then
                Return False

            Else
                ItemByIndex(DatalogerIndex).SystemCode = NewSystemCode
                Return True
            End If
        End Function

        ''' <summary>
        ''' A Nothing element returns 0, the same as a logger whose code was never set.
        ''' </summary>
        Public Function GetSystemCode(DatalogerIndex As Integer) As Integer
            If (ItemByIndex(DatalogerIndex) Is Nothing) Then
                Return 0

            Else
                Return ItemByIndex(DatalogerIndex).SystemCode

            End If

        End Function

        ''' <summary>
        ''' Unlike the index overload, this one has no Nothing fallback.
        ''' </summary>
        Public Function GetSystemCode() As Integer

            Dim indexOfActiveDataloger As Integer = oCollDatalogers.IndexOf(GetDatalogerDataById(GetCurrentIdDataloger))
            Return ItemByIndex(indexOfActiveDataloger).SystemCode

        End Function


    End Class


    ''' <summary>
    ''' Wraps a StreamWriter so the file is only opened when the first line is written; if no line
    ''' is written, the file is left untouched even with append False.
    ''' </summary>
    Public Class MyStreamWriter
        ''' <summary>
        ''' Set by the first WriteLine and never reset; it drives isEmpty and whether Close touches
        ''' the file.
        ''' </summary>
        Private isWritingStarted As Boolean

        Private isHeaderWrited As Boolean = False
        Private isFooterWrited As Boolean = False


        Private Property Header As String
        Private Property Footer As String

        ''' <summary>
        ''' Lazy defers the StreamWriter constructor, so errors such as a bad path appear on the
        ''' first write, not in New.
        ''' </summary>
        Private MyWriter As Lazy(Of System.IO.StreamWriter)

        Public ReadOnly Property isEmpty As Boolean
            Get
                Return Not isWritingStarted

            End Get
        End Property
        Public Sub New(path As String, append As Boolean, encoding As System.Text.Encoding)
            MyWriter = New Lazy(Of System.IO.StreamWriter)(Function() New System.IO.StreamWriter(path, append, encoding))

            Header = String.Empty
            Footer = String.Empty
        End Sub


        ''' <summary>
        ''' Only the first non-empty header is kept; later calls are ignored while one is set.
        ''' </summary>
        Public Sub AddHeader(text As String)
            If Header = String.Empty Then
                Header = text
            End If


        End Sub

        Public Sub AddFooter(text As String)
            If Footer = String.Empty Then
                Footer = text
            End If

        End Sub

        ''' <summary>
        ''' The header is written before the first line that follows its setting: WriteLine("a"),
        ''' AddHeader("H"), WriteLine("b") writes a, H, b.
        ''' </summary>
        Public Sub WriteLine(value As String)
            isWritingStarted = True

            If Not isHeaderWrited Then
                If Not Header = String.Empty Then
                    MyWriter.Value.WriteLine(Header)
                    isHeaderWrited = True

                End If
            End If

            MyWriter.Value.WriteLine(value)

        End Sub

        ''' <summary>
        ''' With nothing written, Close neither creates the file nor writes the footer; otherwise
        ''' the footer is written once and the stream closed, so any later WriteLine reaches a
        ''' closed writer.
        ''' </summary>
        Sub Close()
            If isWritingStarted Then
                If Not isFooterWrited Then
                    If Not Footer = String.Empty Then
                        MyWriter.Value.WriteLine(Footer)
                        isFooterWrited = True

                    End If
                End If
                MyWriter.Value.Close()
            End If
        End Sub

    End Class

End Class
