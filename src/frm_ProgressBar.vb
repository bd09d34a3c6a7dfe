''' <summary>
''' 処理中の進み具合を出すフォーム (pOLEDBPutExcel2MemberList が宣言する)
''' </summary>
Public Class frm_ProgressBar
    Inherits System.Windows.Forms.Form
End Class
