/*
 * Opens a sample database, loads a named profile, parses it, then reads each cell of the jagged
 * string result.
 */
using STPT_3_Assembly;

namespace STPT_Cs_Example
{
	class Program
	{
		static void Main(string[] args)
		{
			var engine = new clsFileReader();
			engine.OpenDatabase(@"C:\STPT 3.0\Examples\Databases\Sample.stp");
			engine.LoadProfile("Example1a");
			engine.Parse();

			// Throws InvalidCastException unless Result holds a string[][].
			string[][] Result = (string[][])engine.Result;
			string S;
			for (int Row = 0; Row < Result.Length; Row++)
			{
				for (int Col = 0; Col < Result[Row].Length; Col++)
				{
					S = Result[Row][Col];
				}
			}
		}
	}
}
