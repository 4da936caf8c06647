' Stand-in for ComponentOne's C1.Win.C1List controls, which no registry serves: C1List is a plain
' WinForms ListBox and C1Combo a plain ComboBox, each holding one column of text rows. The
' properties that only style or print a list are stored values.
Imports System.Drawing.Printing

Namespace C1.Win.C1List

    Public Enum DataModeEnum
        AddItem
    End Enum

    Public Enum LineStyleEnum
        None
    End Enum

    Public Enum VisualStyle
        Office2007Blue
    End Enum

    Public Class RowDividerSettings
        Public Property Style As LineStyleEnum
    End Class

    Public Class PreviewSettings
        Public Property Location As Point
        Public Property Size As Size
        Public Property ZoomFactor As Double
    End Class

    Public Class PrintSettings
        Public Property PageSettings As PageSettings
    End Class

    Public Class C1List
        Inherits ListBox
        Implements System.ComponentModel.ISupportInitialize

        Public Property AddItemSeparator As Char
        Public Property Caption As String
        Public Property ColumnHeaders As Boolean
        Public Property DataMode As DataModeEnum
        Public Property DeadAreaBackColor As Color
        Public Property ExtendRightColumn As Boolean
        Public ReadOnly Property Images As New List(Of Image)
        Public Property MatchEntryTimeout As Long
        Public ReadOnly Property PreviewInfo As New PreviewSettings
        Public ReadOnly Property PrintInfo As New PrintSettings
        Public ReadOnly Property RowDivider As New RowDividerSettings
        Public Property RowSubDividerColor As Color
        Public Property ShowHeaderCheckBox As Boolean
        Public Property VisualStyle As VisualStyle
        Public Property PropBag As String

        ''' <summary>
        ''' The text always becomes one row here, where ComponentOne's C1List in AddItem mode splits
        ''' it into columns at AddItemSeparator.
        ''' </summary>
        Public Sub AddItem(ByVal text As String)
            Items.Add(text)
        End Sub

        Public Sub ClearItems()
            Items.Clear()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

    Public Class C1Combo
        Inherits ComboBox
        Implements System.ComponentModel.ISupportInitialize

        Public Property AddItemSeparator As Char
        Public Property AutoSelect As Boolean
        Public Property Caption As String
        Public Property CharacterCasing As CharacterCasing
        Public Property ColumnHeaders As Boolean
        Public Property DataMode As DataModeEnum
        Public Property DeadAreaBackColor As Color
        Public Property EditorBackColor As Color
        Public Property EditorFont As Font
        Public Property EditorForeColor As Color
        Public Property ExtendRightColumn As Boolean
        Public ReadOnly Property Images As New List(Of Image)
        Public Property LimitToList As Boolean
        Public Property MatchEntryTimeout As Long
        Public Property MouseCursor As Cursor
        Public ReadOnly Property RowDivider As New RowDividerSettings
        Public Property RowSubDividerColor As Color
        Public Property VisualStyle As VisualStyle
        Public Property PropBag As String

        ''' <summary>
        ''' The text is one row here too, never split into columns at AddItemSeparator as
        ''' ComponentOne's C1Combo does.
        ''' </summary>
        Public Sub AddItem(ByVal text As String)
            Items.Add(text)
        End Sub

        Public Sub ClearItems()
            Items.Clear()
        End Sub

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
