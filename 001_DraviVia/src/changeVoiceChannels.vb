Namespace DraviVia
Public Class changeVoiceChannels
    Inherits Form
End Class
End Namespace
