' Stand-in for the one Infragistics grid column the task log uses
' (Infragistics.Win.UltraDataGridView.UltraDateTimeEditorColumn), written for this project: a plain
' Windows Forms DataGridView column showing dates, with the design properties the designer sets.
' Not Infragistics.
Imports System.ComponentModel
Imports System.Windows.Forms

Namespace Infragistics.Win

    Public Enum EmbeddableElementDisplayStyle
        [Default] = 0
        Standard = 1
    End Enum

    Public Enum DropDownListAlignment
        Left = 0
        Right = 1
        Center = 2
    End Enum

    Public Enum SpinButtonDisplayStyle
        None = 0
        OnLeft = 1
        OnRight = 2
    End Enum

End Namespace

Namespace Infragistics.Win.UltraDataGridView

    ''' <summary>A date column; cells show their value as a short date.</summary>
    Public Class UltraDateTimeEditorColumn
        Inherits DataGridViewColumn

        Public Property DisplayStyle As Infragistics.Win.EmbeddableElementDisplayStyle
        Public Property DropDownCalendarAlignment As Infragistics.Win.DropDownListAlignment
        Public Property SpinButtonAlignment As Infragistics.Win.SpinButtonDisplayStyle
        Public Property MaskInput As String
        ''' <summary>The value a new row starts with.</summary>
        Public Property DefaultNewRowValue As Object

        Public Sub New()
            MyBase.New(New DataGridViewTextBoxCell())
            DefaultCellStyle.Format = "d"
            ValueType = GetType(Date)
        End Sub

        Public Sub New(container As IContainer)
            Me.New()
            If container IsNot Nothing Then container.Add(Me)
        End Sub
    End Class

End Namespace
