' The tests start the program through CMMain.Main and reach the forms' controls, which are Friend.
<Assembly: Runtime.CompilerServices.InternalsVisibleTo("ClientMedia.Tests")>
