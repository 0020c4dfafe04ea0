/*
 * Exposes one shared builder that loads stored script lines, compiles them as
 * SWRun.SWMessage.SetMessageBase and runs them with a message object and its text; GeneralPart
 * makes the script text that fetches one named message part.
 */
using System;
using SQLLib.Serv;

namespace ScriptBuilding
{
    public class GeneralPart
    {
        
        public string Partname { get; set; }
        public GeneralPart(string partName)
        {
            Partname = partName;
        }

        public string ScriptText
        {
            get
            {
                // The name goes between single quotes, which GetCode turns into VB double quotes
                // if this text ends up in compiled script, e.g. "Header" gives
                // mb.GetMessagePart("Header").
                return "mb.GetMessagePart('" + Partname + "')";
            }
        }

     
    }


	public class MappingScriptBuilder : ScriptBuilderFromDatabase
	{
		private static MappingScriptBuilder _inst;

		/// <summary>
		/// The getter only creates the instance; Init must still be called before SetMessageBase so
		/// that references and stored code are loaded.
		/// </summary>
		public static MappingScriptBuilder Inst
		{
			get
			{
				if (_inst == null) {
					_inst = new MappingScriptBuilder();
				}
				return _inst;
			}
		}

		private MappingScriptBuilder()
		{
		}

		public override void Init()
		{
			base.Init();
		}

		protected override void AddAssemblies()
		{
			base.AddAssemblies();
			// An empty root namespace imports the assembly name itself.
			AddAssembly("NMApp", "");
			AddAssembly("ServiceFuncs", "");
			AddAssembly("MsgDecoding", "");
		}

		public override string FilePath
		{
			get
			{
				return "MapScript.dat";
			}
		}

		public override string FunctionName
		{
			get
			{
				return "SetMessageBase";
			}
		}

		public override string FunctionSecondPart
		{
			get
			{
				return "(mb as MsgDecoding.Decoding.MessageWithItem,message as String)";
			}
		}

		protected override string ThisClass
		{
			get
			{
				return "SWMessage";
			}
		}

		protected override string ThisNamespace
		{
			get
			{
				return "SWRun";
			}
		}

		/// <summary>
		/// The argument order must match FunctionSecondPart (mb, then message); the script is a
		/// Sub, so the result of RunFromFileCode is discarded.
		/// </summary>
		public void SetMessageBase(NMApp.MessageParts.MessageBase mb, string messagestring)
		{
			object[] args = new object[] { mb, messagestring };
			this.RunFromFileCode(args);
		}

	}


}
