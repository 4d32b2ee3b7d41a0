Partial Friend Class frmStoredErrors

    ''' <summary>Language text numbers of the stored-error window's messages.</summary>
    Friend Enum eLang As Integer
        eChangeRatingsTitle = 2471
        eCommConnection = 2472
        eCommReadingData = 2473
        eParamsErrorWriteAll = 2474
        eParamsSaveDone = 2475
    End Enum

End Class
