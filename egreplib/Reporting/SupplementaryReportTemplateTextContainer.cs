/*
 * Groups supplementary report template texts under a ValidFrom time. Both constructors set that
 * time to the current local time and start a non-null list, and the second seeds the list with one
 * text.
 */
using System;
using System.Collections.Generic;

namespace e_grep.Reporting
{
    public class SupplementaryReportTemplateTextContainer
    {
        public DateTime ValidFrom { get; set; }

        public List<SupplementaryReportTemplateText> TemplateTexts { get; set; }

        public SupplementaryReportTemplateTextContainer()
        {
            ValidFrom = DateTime.Now;
            TemplateTexts = new List<SupplementaryReportTemplateText>();
        }

        public SupplementaryReportTemplateTextContainer(SupplementaryReportTemplateText text)
        {
            ValidFrom = DateTime.Now;
            TemplateTexts = new List<SupplementaryReportTemplateText>();
            TemplateTexts.Add(text);
        }
    }
}
