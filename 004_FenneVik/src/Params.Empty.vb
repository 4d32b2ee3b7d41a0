Partial Module Params

End Module
