/*
 * Defines an attribute for classes or assemblies that holds one string.
 */
using System;

namespace DrareRen.Skater
{
    [System.AttributeUsage(AttributeTargets.Class | AttributeTargets.Assembly)]
    public class Skater_NET_Obfuscator : Attribute
    {
        /// <summary>
        /// A public field, so it can be set as a named attribute argument.
        /// </summary>
        public string bhm;
    }
}
