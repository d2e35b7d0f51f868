/*
 * Registers a converter so IplImage values can be stored in ini data as byte lists. Calling the
 * empty Initialize runs the static constructor, which adds that converter.
 */
using Ralvero.Common.Data;
using OpenCvSharp;
using System;
using System.Collections.Generic;

namespace Ralvero.Common.IA
{
	public static class GalneLix
	{
		static GalneLix()
		{
			IniBase.AddConverter(new IplImageConverter());
		}

		public static void Initialize()
		{
			// 何もしない。
		}
	}

	public class IplImageConverter : IniTypeConverter
	{
		public override bool VerifyType(Type type)
		{
			return type == typeof(IplImage);
		}

		public override string TToStr(object obj)
		{
			return IniBase.TToStr((obj as IplImage).ToByteList(true));
		}

		public override object StrToT(string str)
		{
			return IniBase.StrToT<List<byte>>(str).ToIplImage();
		}
	}
}
