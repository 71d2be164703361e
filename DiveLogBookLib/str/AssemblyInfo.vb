<Assembly: System.Reflection.AssemblyTitle("DiveLogBookLib_str")>
