''' <summary>
''' 転記元のファイル形式
''' </summary>
Public Enum DBase
    Access
    Excel
End Enum

''' <summary>
''' 転記フォーム（F120～F122）のどれから来たか
''' </summary>
Public Enum EF120
    Frm120
    Frm121
    Frm122
End Enum
