''' <summary>
''' Hosts the pace calculator control and tells it whether distances are in miles. The constructor
''' defaults to miles, the write-only DistanceIsMiles property can change that, and the value
''' reaches the control only when the form loads.
''' </summary>
Public Class frmPaceCalc
    Dim notify As clsNotify
    Dim bDistanceIsMiles As Boolean

    Public Sub New()
        InitializeComponent()

        bDistanceIsMiles = True
    End Sub

    Private Sub frmPaceCalc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            notify = New clsNotify()
            CtrlPaceCalc1.Distance_Is_Miles = bDistanceIsMiles

        Catch ex As Exception
            Dim strMsg As String
            Dim objErr As clsErrorHandler

            objErr = New clsErrorHandler
            strMsg = objErr.InsertError("frmPaceCalc.frmPaceCalc_Load->" & ex.Message)
            notify.ErrorNotification("Could not load page.", strMsg, "Program Error")
        End Try
    End Sub

    ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
    Public WriteOnly Property DistanceIsMiles() As Boolean
        Set(ByVal value As Boolean)
            ' This only stores the value. Set it before the form loads, because a change made
            ' after loading never reaches CtrlPaceCalc1.
            bDistanceIsMiles = value
        End Set
    End Property
End Class
