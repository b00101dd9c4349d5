' Designer-generated Windows form whose partial half holds disposal, a constructor that builds the
' controls, and a set of boolean and integer fields that start at fixed defaults.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmItems
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure base disposal still runs if releasing the component container
        ' throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every flag starts False and both integers start at zero, except blnLoad, which starts True.
    ''' </summary>
    Dim blnNew As Boolean = False
    Dim blnLoad As Boolean = True
    Dim blnFound As Boolean = False
    Dim blnNoAction As Boolean = False
    Dim blnUpdateExisting As Boolean = False
    Dim blnChanged As Boolean = False
    Dim blnSelect As Boolean = False
    Dim blnMoveToBefore As Boolean = False
    Dim blnMoveToend As Boolean = False
    Dim intBefore As Integer = 0
    Dim intMoveTo As Integer = 0
    Dim blnItemBefore As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

End Class
