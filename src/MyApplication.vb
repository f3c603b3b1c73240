''' <summary>
''' An empty Friend class, visible only inside its own assembly, with no members.
''' </summary>
Friend Class MyApplication

End Class
