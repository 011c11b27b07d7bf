Namespace WebSite.Users
    ''' <summary>
    ''' The five rights of a user on an element; the value is the index in the rights array
    ''' {Display, Rename, Add_Update, Delete, Upload} that FrmNewUser builds.
    ''' Read, None, SiteMap_View and L_ReadOnly check the Display right, Update the Add_Update right,
    ''' UploadFile the Upload right.
    ''' </summary>
    Friend Enum Right As Short
        Display = 0
        Rename = 1
        Add_Update = 2
        Delete = 3
        Upload = 4
        Read = Display
        None = Display
        Update = Add_Update
        SiteMap_View = Display
        L_ReadOnly = Display
        UploadFile = Upload
    End Enum

    ''' <summary>
    ''' Value of one right: only No (0) denies; Undefined defers to the parent element.
    ''' </summary>
    Friend Enum RightValue As Short
        No = 0
        Yes = 1
        Undefined = 2
    End Enum
End Namespace
