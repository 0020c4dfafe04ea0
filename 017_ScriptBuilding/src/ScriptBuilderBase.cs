/*
 * Wraps a VB script body in generated Imports, Namespace, Class and Sub text, compiles it in
 * memory with the VB compiler from Microsoft.CodeAnalysis, and invokes the generated method by
 * reflection. ScriptBuilderBase keeps the reference list and a one-entry cache of the last
 * compile; subclasses name the namespace, class, method and parameter list.
 * ScriptBuilderFromDatabase fills the script body from stored MsgScript records in Init and writes
 * edited code back one record per non-blank line. Init should run before RunCode, since it fills
 * the reference list and clears the cache.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;
using System.CodeDom.Compiler;
using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;
using System.IO;
using System.Runtime.CompilerServices;
using ADebug;
using NMApp;

namespace ScriptBuilding
{


    public abstract class ScriptBuilderBase
    {
        public class lAssembly
        {
            public string StartName;
            public string Extension;
            public string Rootnamespace;

            public lAssembly(string sname, string Rootnamespace)
            {
                Extension = ".dll";
                StartName = sname;
                // The comparison is binary, so only an exactly empty name selects the fallback;
                // ("System.xml", "") gives FullName "System.xml.dll" and ImportString "Imports
                // System.xml" followed by CRLF.
                if (Operators.CompareString(Rootnamespace, "", false) == 0)
                {
                    this.Rootnamespace = StartName;
                }
                else
                {
                    this.Rootnamespace = Rootnamespace;
                }
            }



            public string FullName
            {
                get { return StartName + Extension; }
            }

            public object ImportString
            {
                get
                {
                    return "Imports " + Rootnamespace + "\r\n";
                }
            }

        }


        /// <summary>
        /// References in the order added; each one also yields an Imports line in the generated
        /// source.
        /// </summary>
        private List<lAssembly> _lstAssembly;
        /// <summary>
        /// Together with _cachedResults this forms a single-entry cache keyed by the code after
        /// GetCode; setting _cachedResults to null is what invalidates it.
        /// </summary>
        private string _cachedCode;
        private CompilerResults _cachedResults;

        protected ScriptBuilderBase()
        {
            _lstAssembly = new List<lAssembly>();
        }

        /// <summary>
        /// Clearing first keeps repeated Init calls from duplicating references; resetting the
        /// cache forces the next run to recompile against the new list.
        /// </summary>
        public virtual void Init()
        {
            _lstAssembly.Clear();
            _cachedResults = null;
            AddAssemblies();
        }

        abstract protected string ThisNamespace
        {
            get;
        }

        abstract protected string ThisClass
        {
            get;
        }


        /// <summary>
        /// Overrides call this first, so framework imports precede their own.
        /// </summary>
        protected virtual void AddAssemblies()
        {
            AddAssembly("System", "");
            AddAssembly("System.xml", "");
            AddAssembly("System.data", "");
            AddAssembly("Microsoft.VisualBasic", "");
        }
        public void AddAssembly(string str, string Rootnamespace = "")
        {
            lAssembly a = new lAssembly(str, Rootnamespace);
            _lstAssembly.Add(a);
            // A changed reference list must not reuse an assembly built against the old one.
            _cachedResults = null;
        }

        public abstract string FunctionSecondPart
        {
            get;
        }
        public abstract string FunctionName
        {
            get;
        }

        /// <summary>
        /// Scripts write string literals with single quotes, e.g. 'abc' becomes "abc"; every
        /// apostrophe is replaced, so none can survive as a VB comment marker or inside text.
        /// </summary>
        protected virtual string GetCode(string scode)
        {


            return scode.Replace("'", "\"") + "\r\n";
        }

        public string FunctionSub
        {
            get
            {
                // The generated method is always a Sub, so the Invoke in RunCode returns null for
                // it.
                return "Sub";
            }
        }


        /// <summary>
        /// For MappingScriptBuilder this emits Namespace SWRun, Class SWMessage, Public Sub
        /// SetMessageBase(mb as ..., message as String), the body, then End Sub, End Class and End
        /// Namespace; the Imports lines are already in sb, since VB requires them before the
        /// namespace.
        /// </summary>
        protected virtual void BuildClass(StringBuilder sb, string vbcode)
        {
            string str1 = "Namespace " + this.ThisNamespace + "\r\n";
            sb.Append(str1);
            str1 = "Class " + this.ThisClass + " \r\n";
            sb.Append(str1);
            str1 = "Public " + this.FunctionSub + " " + this.FunctionName + this.FunctionSecondPart + " \r\n";
            sb.Append(str1);
            sb.Append(vbcode + "\r\n");
            str1 = "End " + this.FunctionSub + " \r\n";
            sb.Append(str1);
            sb.Append("End Class \r\n");
            sb.Append("End Namespace\r\n");
        }

        private void LogCompileErrors(CompilerErrorCollection CompilerErrors)
        {
            checked
            {
                // Checked arithmetic; with no errors num is -1 and the loop does not run.
                int num = CompilerErrors.Count - 1;
                int index = 0;
                while (index <= num)
                {
                    CompilerError current = CompilerErrors[index];
                    ADebug.DebugBase.Current?.DebugWrite(current.ErrorText);
                    ++index;
                }
            }
        }

        /// <summary>
        /// Compiles without reading or updating the cache; a caller checks serr or Errors itself.
        /// </summary>
        public CompilerResults CompileCode(string excode, ref string serr)
        {
            string vbcode = GetCode(excode);
            return lCompileCode(vbcode, ref serr);

        }

        /// <summary>
        /// serr is written only on compile errors or an exception; it returns null only when an
        /// exception is thrown before results exist.
        /// </summary>
        private CompilerResults lCompileCode(string vbcode, ref string serr)
        {


            CompilerParameters oParams = new CompilerParameters();
            // CompileAssemblyFromSource builds a library in memory on its own; of oParams it reads
            // only the referenced assemblies and temp files.
            oParams.CompilerOptions = "/t:library";
            oParams.GenerateInMemory = true;
            CompilerResults oCompiled = null;
            StringBuilder sb = new StringBuilder("");
          
            string path2 = Registry.Inst.ApplicationPath;

            // Every reference is looked for under the application path first (see
            // CompileAssemblyFromSource for the framework names).
            foreach (lAssembly a in _lstAssembly)
            {
                // E.g. "NMApp" becomes NMApp.dll under the application path; when no such file
                // exists, the framework folder is searched by file name.
                string fn = Path.Combine(path2, a.FullName);
                oParams.ReferencedAssemblies.Add(fn);
            }


            foreach (lAssembly a in _lstAssembly)
            {
                sb.Append(a.ImportString);
            }

            this.BuildClass(sb, vbcode);

            try
            {
                // Compile the code and return the results

                oCompiled = CompileAssemblyFromSource(oParams, sb.ToString());

                if (oCompiled.Errors.Count != 0)
                {
                    ADebug.DebugBase.Current?.DebugWrite("Compile Errors");
                    LogCompileErrors(oCompiled.Errors);
                    serr = "Compile Errors";
                }
            }
            catch (Exception exception1)
            {
                ProjectData.SetProjectError(exception1);
                Exception exception = exception1;
                serr = exception.Message;
                ADebug.DebugBase.Current?.WriteEX("", exception);
                ProjectData.ClearProjectError();
            }

            return oCompiled;

        }




        /// <summary>
        /// VBCodeProvider.CompileAssemblyFromSource through Roslyn (Mono has no VB compiler behind VBCodeProvider):
        /// a reference missing under the application path is taken from the framework folder, as vbc's own
        /// defaults are, and left out when neither holds it (its Imports line then only warns).
        /// </summary>
        private static CompilerResults CompileAssemblyFromSource(CompilerParameters oParams, string source)
        {
            string fwdir = System.Runtime.InteropServices.RuntimeEnvironment.GetRuntimeDirectory();
            var refs = new List<Microsoft.CodeAnalysis.MetadataReference>();
            // mscorlib.dll is added first in every compile; lookup by file name ignores case, so
            // "System.xml.dll" finds System.Xml.dll.
            foreach (string r in oParams.ReferencedAssemblies.Cast<string>().Prepend("mscorlib.dll"))
            {
                string fn = File.Exists(r) ? r : Directory.EnumerateFiles(fwdir).FirstOrDefault(f => string.Equals(Path.GetFileName(f), Path.GetFileName(r), StringComparison.OrdinalIgnoreCase));
                if (fn != null) refs.Add(Microsoft.CodeAnalysis.MetadataReference.CreateFromFile(fn));
            }
            // A new GUID per compile gives every emitted assembly a distinct name, so repeated
            // loads into the process do not clash.
            var comp = Microsoft.CodeAnalysis.VisualBasic.VisualBasicCompilation.Create("SWScript" + Guid.NewGuid().ToString("N"),
                new[] { Microsoft.CodeAnalysis.VisualBasic.VisualBasicSyntaxTree.ParseText(source) }, refs,
                new Microsoft.CodeAnalysis.VisualBasic.VisualBasicCompilationOptions(Microsoft.CodeAnalysis.OutputKind.DynamicallyLinkedLibrary));
            CompilerResults results = new CompilerResults(oParams.TempFiles);
            using (MemoryStream ms = new MemoryStream())
            {
                var emit = comp.Emit(ms);
                // Only errors are copied; warnings, such as for an Imports line whose reference
                // was skipped, are dropped.
                foreach (var d in emit.Diagnostics.Where(d => d.Severity == Microsoft.CodeAnalysis.DiagnosticSeverity.Error))
                {
                    var pos = d.Location.GetLineSpan().StartLinePosition;
                    // Roslyn positions start at zero and CompilerError's start at one, hence the
                    // +1 on line and column.
                    results.Errors.Add(new CompilerError("", pos.Line + 1, pos.Character + 1, d.Id, d.GetMessage()));
                }
                // CompiledAssembly stays unset when emitting fails, so callers must check Errors
                // before using it.
                if (emit.Success) results.CompiledAssembly = System.Reflection.Assembly.Load(ms.ToArray());
            }
            return results;
        }

        /// <summary>
        /// Recompiles the script only when the code or the assembly list changed since the last run.
        /// </summary>
        public object RunCode(string excode, object[] objArr)
        {
            object returnValue = null;
            string vbcode = GetCode(excode);
            string serr = "";
            CompilerResults oCompiled = null;
            // A hit needs both a cached result and code equal by ordinal comparison; a different
            // body, an Init or an AddAssembly forces a recompile.
            if (_cachedResults != null && string.Equals(_cachedCode, vbcode, StringComparison.Ordinal))
            {
                oCompiled = _cachedResults;
            }
            else
            {
                // serr is not used here; failures are visible only through the debug log and the
                // null return.
                oCompiled = lCompileCode(vbcode, ref serr);
                if (oCompiled != null)
                {
                    _cachedCode = vbcode;
                    // Results that hold errors are cached too, so unchanged failing code is not
                    // recompiled on each run.
                    _cachedResults = oCompiled;
                }
            }
            object objInstance = null;




            if (oCompiled != null)
            {
                if (oCompiled.Errors.Count == 0)
                {
                    // When the assembly is built in memory, can be used Reflection to execute a method on it.

                    try
                    {
                        // A new instance is created on every run, so fields set by the script do
                        // not persist between calls.
                        objInstance = oCompiled.CompiledAssembly.CreateInstance(this.ThisNamespace + "." + this.ThisClass); //Create a new instance

                        // objArr must match the parameter list of FunctionSecondPart in count and
                        // type; a missing class or method, or an exception thrown inside the
                        // script, lands in the catch below.
                        returnValue = RuntimeHelpers.GetObjectValue(objInstance.GetType().GetMethod(this.FunctionName).Invoke(RuntimeHelpers.GetObjectValue(objInstance), objArr));

                    }
                    catch (Exception exception1)
                    {
                        ProjectData.SetProjectError(exception1);
                        Exception exception = exception1;

                        ADebug.DebugBase.Current?.WriteEX("", exception);
                        ProjectData.ClearProjectError();
                        // Any failure makes the run return null, the same value a successful Sub
                        // returns.
                        returnValue = null;
                    }
                }
            }




            return returnValue;
        }

    }


 

    public abstract class ScriptBuilderFromDatabase : ScriptBuilderBase
    {
        /// <summary>
        /// The script body exactly as last loaded by Init or passed to SaveCode.
        /// </summary>
        protected string _scode;
        abstract public string FilePath { get; }
        /// <summary>
        /// True after Init loaded at least one stored line; SaveCode does not update it.
        /// </summary>
        protected bool _ShouldMap;
        /// <summary>
        /// Mirrors the stored records in order, so SaveLine can overwrite them by position.
        /// </summary>
        List<DAL.OBJ.MsgScript> _lstMsg;

        protected ScriptBuilderFromDatabase()
        {
            _ShouldMap = false;
            _lstMsg = new List<DAL.OBJ.MsgScript>();

        }

        /// <summary>
        /// base.Init runs first so references and cache are reset before the code changes; each
        /// record adds its CodeLine plus CRLF, in the order GetAll returns them.
        /// </summary>
        public override void Init()
        {
            base.Init();
            _scode = "";
            _ShouldMap = false;
            _lstMsg = DAL.OBJ.MsgScript.DB.GetAll();
            int i = 0;
            foreach(DAL.OBJ.MsgScript m in _lstMsg)
            {
                _scode += m.CodeLine + "\r\n";
                _ShouldMap = true;
                i++;
            }

        }
        public object RunFromFileCode(object[] objarr)
        {
            return RunCode(_scode, objarr);
        }

        public string Code
        {
            get { return _scode; }
        }
        public bool ShouldMap
        {
            get { return _ShouldMap; }
        }



        /// <summary>
        /// index counts saved lines only; blank lines are dropped, so after the next Init the
        /// script lacks them.
        /// </summary>
        private void SaveLine(string sline, ref int index)
        {
            sline = sline.Replace("\r", "");
            sline = sline.Replace("\n", "");
            if (Operators.CompareString(Strings.Trim(sline), "", false) != 0)
            {
                DAL.OBJ.MsgScript m;
               // Existing records are reused position by position and new ones appended only past
               // the end, which keeps record identities for unchanged lengths.
               if (_lstMsg.Count>index)
               {
                     m = _lstMsg[index];
               }
               else
               {
                  m = new DAL.OBJ.MsgScript();
                  _lstMsg.Add(m);
               }

               m.CodeLine = sline;
               DAL.OBJ.MsgScript.DB.SaveObject(m);
               index++;
            }

        }

        /// <summary>
        /// _scode takes the raw text, so RunCode sees changed code and recompiles, while the stored
        /// copy differs by blank lines and line endings.
        /// </summary>
        public void SaveCode(string scode)
        {
            this._scode = scode;

            string sline = "";
            bool b = false;
            int index = 0;
            foreach (char c in scode)
            {
                // CR and LF each end a line; the flag b saves only on the first of a run, e.g.
                // "a\r\nb" saves "a" at '\r', skips '\n', then saves "b" after the loop.
                if (Operators.CompareString(Conversions.ToString(c), "\r", false) == 0 | Operators.CompareString(Conversions.ToString(c), "\n", false) == 0)
                {
                    if (!b)
                    {
                        SaveLine(sline, ref index);                       
                        b = true;
                    }

                    sline = "";
                }
                else
                {
                    sline += Conversions.ToString(c);
                    b = false;
                }
            }

            // The last line has no terminator, so it is saved here.
            SaveLine(sline, ref index);
            // Records past the last saved line are deleted, e.g. five stored lines and two new
            // ones delete records 2 to 4 and trim the list to two.
            for (int i = index; i <= _lstMsg.Count - 1; i++)
            {
                DAL.OBJ.MsgScript m = _lstMsg[i];
                DAL.OBJ.MsgScript.DB.Delete(m);
            }
            _lstMsg.RemoveRange(index, _lstMsg.Count - index);
        }



    }


}
