''' <summary>
''' The program's worker thread: started by the main window, it serves its two queues until the program closes.
''' </summary>
Friend Class ThreadProgramma
    Inherits VoyagerCommon.Utility.VThread
End Class
