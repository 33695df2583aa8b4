Namespace My.Resources
    ''' <summary>
    ''' The project's resources. The tray icon is a blank placeholder, embedded in the assembly.
    ''' </summary>
    Friend Module Resources
        Friend ReadOnly Property Graphicloads_100_Flat_Print As System.Drawing.Icon
            Get
                Return New System.Drawing.Icon(GetType(Resources).Assembly.GetManifestResourceStream("Graphicloads_100_Flat_Print.ico"))
            End Get
        End Property
    End Module
End Namespace
