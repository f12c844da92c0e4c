' Stand-in for ComponentPro.Net.Mail.MailPriority of the ComponentPro mail library: the priority of a
' mail as the archive stores it (-1 low, 0 normal, 1 high).
Namespace ComponentPro.Net.Mail

    Public Enum MailPriority
        Low = -1
        Normal = 0
        High = 1
    End Enum

End Namespace
