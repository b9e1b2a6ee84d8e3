' Stand-in for the TXTextControl document editor, which no registry serves. Own code, written from
' FormMain's calls: TextControl is a WinForms RichTextBox with the members FormMain uses, plain text
' and rich text files, and the ruler and status bars as plain controls that keep their settings.
Imports System.IO

Namespace TXTextControl

    <Flags>
    Public Enum StreamType
        PlainText = 1
        RichTextFormat = 16
    End Enum

    Public Enum FindOptions
        ' Find never shows a message box; -1 tells that nothing was found.
        NoMessageBox = 16
    End Enum

    Public Enum CssSaveMode
        None = 0
    End Enum

    Public Enum BorderStyle
        None = 0
        FixedSingle = 1
    End Enum

    Public Enum RulerBarAlignment
        Top = 0
        Left = 1
    End Enum

    Public Class LoadSettings
        Public Property LoadedFile As String = ""
        Public Property LoadedStreamType As StreamType
    End Class

    Public Class SaveSettings
        Public Property CssSaveMode As CssSaveMode
        Public Property SavedFile As String = ""
        Public Property SavedStreamType As StreamType
    End Class

    Public Class RulerBar
        Inherits Control
        Public Property Alignment As RulerBarAlignment
    End Class

    Public Class StatusBar
        Inherits Control
        Public Property ColumnText As String
        Public Property LineText As String
        Public Property PageText As String
        Public Property SectionText As String
        Public Property ShowSection As Boolean
        Public Property ShowSectionCounter As Boolean
    End Class

    Public Class Selection
        Private ReadOnly box As RichTextBox

        Friend Sub New(box As RichTextBox)
            Me.box = box
        End Sub

        Public Property Text As String
            Get
                Return box.SelectedText
            End Get
            Set(value As String)
                box.SelectedText = value
            End Set
        End Property
    End Class

    Public Class TextControl
        Inherits RichTextBox

        Public Event Changed As EventHandler
        Public Event InputPositionChanged As EventHandler

        Public Property RulerBar As RulerBar
        Public Property VerticalRulerBar As RulerBar
        Public Property StatusBar As StatusBar

        Public Shadows Property BorderStyle As BorderStyle
            Get
                Return If(MyBase.BorderStyle = System.Windows.Forms.BorderStyle.None, BorderStyle.None, BorderStyle.FixedSingle)
            End Get
            Set(value As BorderStyle)
                MyBase.BorderStyle = If(value = BorderStyle.None, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property

        Public ReadOnly Property Selection As Selection
            Get
                Return New Selection(Me)
            End Get
        End Property

        Public ReadOnly Property CanCopy As Boolean
            Get
                Return SelectionLength > 0
            End Get
        End Property

        Public Shadows ReadOnly Property CanPaste As Boolean
            Get
                Return Clipboard.ContainsText()
            End Get
        End Property

        ' Looks for text from start on, selects it and returns its position; -1 when there is none,
        ' and the selection stays as it was.
        Public Overloads Function Find(text As String, start As Integer, options As FindOptions) As Integer
            Dim pos As Integer = Me.Text.IndexOf(text, Math.Max(start, 0), StringComparison.Ordinal)
            If pos >= 0 Then
                [Select](pos, text.Length)
            End If
            Return pos
        End Function

        ' Pastes the clipboard's text (Mono's rich paste adds a paragraph break).
        Public Shadows Sub Paste()
            If Clipboard.ContainsText() Then
                SelectedText = Clipboard.GetText()
            End If
        End Sub

        ' Deletes the selection.
        Public Shadows Sub Clear()
            SelectedText = ""
        End Sub

        Public Sub ResetContents()
            MyBase.Clear()
            ClearUndo()
            undoTexts.Clear()
            redoTexts.Clear()
        End Sub

        ' Mono's RichTextBox undo loses text put in through SelectedText, so Undo and Redo work from
        ' this history of the document's earlier and later texts, one entry a change.
        Private ReadOnly undoTexts As New Stack(Of String)
        Private ReadOnly redoTexts As New Stack(Of String)
        Private lastText As String = ""
        Private restoring As Boolean

        Public Shadows ReadOnly Property CanUndo As Boolean
            Get
                Return undoTexts.Count > 0
            End Get
        End Property

        Public Shadows ReadOnly Property CanRedo As Boolean
            Get
                Return redoTexts.Count > 0
            End Get
        End Property

        Public Shadows Sub Undo()
            If CanUndo Then Restore(undoTexts, redoTexts)
        End Sub

        Public Shadows Sub Redo()
            If CanRedo Then Restore(redoTexts, undoTexts)
        End Sub

        ' Puts back the newest text of one history and keeps the current text in the other.
        Private Sub Restore(source As Stack(Of String), keep As Stack(Of String))
            keep.Push(lastText)
            restoring = True
            Text = source.Pop()
            restoring = False
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            If Not restoring AndAlso Text <> lastText Then
                undoTexts.Push(lastText)
                redoTexts.Clear()
            End If
            lastText = Text
            MyBase.OnTextChanged(e)
            RaiseEvent Changed(Me, e)
        End Sub

        ' Mono raises SelectionChanged for the user's moves, but not for every Select call.
        Public Shadows Sub [Select](start As Integer, length As Integer)
            MyBase.Select(start, length)
            RaiseEvent InputPositionChanged(Me, EventArgs.Empty)
        End Sub

        Public Shadows Sub SelectAll()
            MyBase.SelectAll()
            RaiseEvent InputPositionChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub TextControl_SelectionChanged(sender As Object, e As EventArgs) Handles Me.SelectionChanged
            RaiseEvent InputPositionChanged(Me, e)
        End Sub

        ' Asks for a file with the open dialog, among the formats the mask names.
        Public Overloads Sub Load(streamType As StreamType, settings As LoadSettings)
            Using dialog As New OpenFileDialog()
                dialog.Filter = FileFilter(streamType)
                If dialog.ShowDialog() <> DialogResult.OK Then
                    settings.LoadedFile = ""
                    Return
                End If
                Dim type As StreamType = FileType(dialog.FileName, streamType)
                If type = StreamType.RichTextFormat Then
                    Rtf = File.ReadAllText(dialog.FileName)
                Else
                    Text = File.ReadAllText(dialog.FileName)
                End If
                settings.LoadedFile = dialog.FileName
                settings.LoadedStreamType = type
            End Using
        End Sub

        ' Asks for a file with the save dialog, among the formats the mask names, and writes it.
        Public Overloads Sub Save(streamType As StreamType, settings As SaveSettings)
            Using dialog As New SaveFileDialog()
                dialog.Filter = FileFilter(streamType)
                If dialog.ShowDialog() <> DialogResult.OK Then
                    settings.SavedFile = ""
                    Return
                End If
                Dim type As StreamType = FileType(dialog.FileName, streamType)
                Save(dialog.FileName, type)
                settings.SavedFile = dialog.FileName
                settings.SavedStreamType = type
            End Using
        End Sub

        Public Overloads Sub Save(fileName As String, streamType As StreamType)
            If streamType = StreamType.RichTextFormat Then
                File.WriteAllText(fileName, Rtf)
            Else
                File.WriteAllText(fileName, Text)
            End If
        End Sub

        Private Shared Function FileFilter(mask As StreamType) As String
            Dim filters As New List(Of String)
            If mask.HasFlag(StreamType.PlainText) Then filters.Add("テキスト (*.txt)|*.txt")
            If mask.HasFlag(StreamType.RichTextFormat) Then filters.Add("リッチテキスト (*.rtf)|*.rtf")
            Return String.Join("|", filters)
        End Function

        Private Shared Function FileType(fileName As String, mask As StreamType) As StreamType
            If mask.HasFlag(StreamType.RichTextFormat) AndAlso
               String.Equals(Path.GetExtension(fileName), ".rtf", StringComparison.OrdinalIgnoreCase) Then
                Return StreamType.RichTextFormat
            End If
            Return StreamType.PlainText
        End Function

    End Class

End Namespace
