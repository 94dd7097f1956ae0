''' <summary>
''' Holds the shared database client and current user information as global module state.
''' </summary>
Public Module modBaseVariable
    ''' <summary>データアクセス</summary>
    Public G_objDbClient As TORVAVIK.OleDb.OleDbClient
    ''' <summary>ユーザー情報</summary>
    Public G_stcUserInfo As modBaseStructure.UserInfo

End Module
