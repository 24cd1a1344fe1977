<%@ Control %>
<div class="text">This content is not available at the moment.</div>
