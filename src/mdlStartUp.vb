''' <summary>
''' Entry point that shows frmLHScreen and runs its message loop until that form closes.
''' </summary>
Module mdlStartUp

   ''' <summary>
   ''' Windows Forms needs a single-threaded apartment for clipboard and drag-and-drop.
   ''' </summary>
   <STAThread()> _
   Sub Main()
      Try
         Application.Run(New frmLHScreen)
      Catch ex As Exception

      End Try
   End Sub

End Module
