<%@ Control %>
<div class="text">Today is <%= DateTime.Today.ToString("D") %>.</div>
