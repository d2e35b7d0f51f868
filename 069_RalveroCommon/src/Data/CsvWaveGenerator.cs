using System.Collections.Generic;

namespace Ralvero.Common.Data
{
	public class CsvWaveGenerator : ValuesWaveGenerator
	{
		/// <summary>
		/// 指定したCSVから波形ジェネレータを作ります。
		/// </summary>
		public CsvWaveGenerator(string csvPath, int colIndex)
		{
			// Values starts empty so a failed read or a column without numbers leaves an empty
			// wave rather than null.
			this.Values = new List<double>();

			var csv = new Csv();
			// An unreadable file keeps the empty list and gives no error to the caller.
			if (csv.Read(csvPath) == false)
				return;

			foreach (var row in csv)
			{
				// Rows lacking the column or holding a non-numeric cell are skipped, so the wave
				// can be shorter than the file.
				if (row.ContainsIndex(colIndex)
					&& row[colIndex].IsDbl())
				{
					Values.Add(row[colIndex].ToDbl());
				}
			}
		}
	}
}
