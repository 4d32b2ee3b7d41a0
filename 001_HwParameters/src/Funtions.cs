/*
 * Serializable type with one string field and a method returning true for any argument.
 */
using System;

namespace HwParameters
{
	[Serializable()]
	public class Funtions
	{
        public string AAA;
        public bool AAAA(int lNumber)
        {
            return true;
        }
	}
}
